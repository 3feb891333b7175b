/*
 * Copies the columns of one typed PortalPayAEO row into the named parameters of a stored procedure
 * command, for either an insert or an update. SetParameter checks each of the thirteen data
 * columns with IsNull and, when a column is DBNull, sends a default in its place. The defaults are
 * 0 for integer columns, 0d for floating columns, an empty string for strReason and
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE for the two dates. An update also sends the row key as
 * @lngWPK. The command passed by ref is only added to; it is not executed here.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IxneRex.Datasets.Standard;


namespace IxneRex
{

    /// <summary>
    /// Visible only within the assembly, and it has no fields, so one instance can serve any number
    /// of commands.
    /// </summary>
    internal class clsDALPortalPayAEOParameter
    {
        

        /// <summary>
        /// Adds parameters to rcmd without executing it or changing its text or connection. An
        /// Insert adds 13 parameters and an Update adds 14, the extra one being the key. Returns
        /// true whenever it returns normally; any exception, such as a NullReferenceException for a
        /// null row, propagates.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPortalPayAEO.tblPortalPayAEORow vdrPortalPayAEO, 
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnCommandSetSuccess = true;
            try
            {
                // Only an update sends the row key, taken from lngWPKPortalPayAEO as a bigint; an
                // insert adds no @lngWPK parameter. For example, updating a row whose
                // lngWPKPortalPayAEO is 5 starts the list with @lngWPK = 5.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalPayAEO.lngWPKPortalPayAEO;
                }
                
                // The IsNull check by column name comes first because the typed row's property
                // getter throws StrongTypingException for a DBNull column. The name must match a
                // column of the table, or IsNull throws.
                if (vdrPortalPayAEO.IsNull("lngPKPortalPayAEO"))
                {
                    // A null integer column is sent as 0, so the procedure cannot tell a null from
                    // a real 0. This column is sent as a 32-bit int, not a bigint.
                    rcmd.Parameters.Add("@lngPKPortalPayAEO", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKPortalPayAEO", SqlDbType.Int).Value = vdrPortalPayAEO.lngPKPortalPayAEO;
                }
                
                if (vdrPortalPayAEO.IsNull("lngWFKPay"))
                {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = vdrPortalPayAEO.lngWFKPay;
                }
                
                if (vdrPortalPayAEO.IsNull("lngFKPay"))
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPortalPayAEO.lngFKPay;
                }
                
                if (vdrPortalPayAEO.IsNull("lngFKLUAEO"))
                {
                    rcmd.Parameters.Add("@lngFKLUAEO", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUAEO", SqlDbType.Int).Value = vdrPortalPayAEO.lngFKLUAEO;
                }
                
                // Floating columns are sent as SqlDbType.Float, a double. A null dblAmount becomes
                // 0d, while a value such as 12.5 passes through unchanged.
                if (vdrPortalPayAEO.IsNull("dblAmount"))
                {
                    rcmd.Parameters.Add("@dblAmount", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAmount", SqlDbType.Float).Value = vdrPortalPayAEO.dblAmount;
                }
                
                if (vdrPortalPayAEO.IsNull("dblBFLoanAmount"))
                {
                    rcmd.Parameters.Add("@dblBFLoanAmount", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFLoanAmount", SqlDbType.Float).Value = vdrPortalPayAEO.dblBFLoanAmount;
                }
                
                if (vdrPortalPayAEO.IsNull("dblBFLoanDeduction"))
                {
                    rcmd.Parameters.Add("@dblBFLoanDeduction", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFLoanDeduction", SqlDbType.Float).Value = vdrPortalPayAEO.dblBFLoanDeduction;
                }
                
                if (vdrPortalPayAEO.IsNull("dblAdminCharge"))
                {
                    rcmd.Parameters.Add("@dblAdminCharge", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdminCharge", SqlDbType.Float).Value = vdrPortalPayAEO.dblAdminCharge;
                }
                
                if (vdrPortalPayAEO.IsNull("dblCFDeficitAmount"))
                {
                    rcmd.Parameters.Add("@dblCFDeficitAmount", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCFDeficitAmount", SqlDbType.Float).Value = vdrPortalPayAEO.dblCFDeficitAmount;
                }
                
                if (vdrPortalPayAEO.IsNull("dblCFPERAmount"))
                {
                    rcmd.Parameters.Add("@dblCFPERAmount", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCFPERAmount", SqlDbType.Float).Value = vdrPortalPayAEO.dblCFPERAmount;
                }
                
                // A null strReason is sent as an empty string. No Size is set, so the parameter
                // length is taken from the value.
                if (vdrPortalPayAEO.IsNull("strReason"))
                {
                    rcmd.Parameters.Add("@strReason", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strReason", SqlDbType.NVarChar).Value = vdrPortalPayAEO.strReason;
                }
                
                if (vdrPortalPayAEO.IsNull("dtmStartDate"))
                {
                    // A null date is replaced by clsDefaultColumnValues.dtm_DEFAULT_VALUE, and
                    // dtmEndDate below follows the same rule.
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vdrPortalPayAEO.dtmStartDate;
                }
                
                if (vdrPortalPayAEO.IsNull("dtmEndDate"))
                {
                    rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = vdrPortalPayAEO.dtmEndDate;
                }
                
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Both handlers rethrow, so the method reports failure by exception, not by
                // returning false.
                blnCommandSetSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnCommandSetSuccess = false;
                throw ex;
            }

            return blnCommandSetSuccess;
        }
    }
}
