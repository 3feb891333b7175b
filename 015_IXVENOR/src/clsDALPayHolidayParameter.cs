/*
 * Fills a SQL command's parameters from one pay holiday record, given either as a typed dataset
 * row or as a list object. For an update the key goes in first as @lngPK. The link columns, start
 * and end dates, flags and double-valued allowance, taken and credit figures follow, with @strID
 * last. The row overload sends every column and replaces database nulls with 0, 0d, false, an
 * empty string or the shared default date. The object overload leaves out any null property except
 * the ID. Both overloads append to rcmd.Parameters and return true or rethrow.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Holds no state: both overloads work only on the command passed in, so one instance can serve
    /// any number of calls.
    /// </summary>
    internal class clsDALPayHolidayParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, dstPayHoliday.tblPayHolidayRow vdrPayHoliday, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool success = true;

            try
            {
                // Only an update carries the key; any other operation adds no @lngPK.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPayHoliday.lngPKPayHoliday;
                }

                if (vdrPayHoliday.IsNull("lngFKPay"))
                {
                    // A missing pay link goes out as 0 rather than as a database null, so this
                    // parameter never carries DBNull.
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vdrPayHoliday.lngFKPay;
                }
                if (vdrPayHoliday.IsNull("dtmStartDate"))
                {
                    // Both dates fall back to clsDefaultColumnValues.dtm_DEFAULT_VALUE, so a row
                    // missing both dates sends the same value for each.
                    rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = vdrPayHoliday.dtmStartDate;
                }
                if (vdrPayHoliday.IsNull("dtmEndDate"))
                {
                    rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = vdrPayHoliday.dtmEndDate;
                }
                if (vdrPayHoliday.IsNull("blnHolidayHours"))
                {
                    // A null flag goes out as false, the same as an explicit false, so the
                    // parameter alone cannot tell a missing flag from a cleared one.
                    rcmd.Parameters.Add("@blnHolidayHours", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHolidayHours", System.Data.SqlDbType.Bit).Value = vdrPayHoliday.blnHolidayHours;
                }
                if (vdrPayHoliday.IsNull("dblHolsAllowance"))
                {
                    // SqlDbType.Float is SQL Server's float, which matches a .NET double; the 0d
                    // literal keeps the default a double, like the value in the non-null branch.
                    rcmd.Parameters.Add("@dblHolsAllowance", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolsAllowance", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolsAllowance;
                }
                if (vdrPayHoliday.IsNull("dblHolidayTaken"))
                {
                    rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolidayTaken;
                }
                if (vdrPayHoliday.IsNull("dblBFHolidayTaken"))
                {
                    // The dblBF columns follow the same null-to-0d rule as the rest.
                    rcmd.Parameters.Add("@dblBFHolidayTaken", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFHolidayTaken", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblBFHolidayTaken;
                }
                if (vdrPayHoliday.IsNull("dblHolidayGPPer"))
                {
                    rcmd.Parameters.Add("@dblHolidayGPPer", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayGPPer", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolidayGPPer;
                }
                if (vdrPayHoliday.IsNull("dblHolidayPayCreditsTaken"))
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolidayPayCreditsTaken;
                }
                if (vdrPayHoliday.IsNull("dblBFHolidayPayCreditsAccrued"))
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsAccrued", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsAccrued", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblBFHolidayPayCreditsAccrued;
                }
                if (vdrPayHoliday.IsNull("dblBFHolidayPayCreditsTaken"))
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblBFHolidayPayCreditsTaken;
                }
                if (vdrPayHoliday.IsNull("dblHolidayPayCreditsAccruedThisPeriod"))
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsAccruedThisPeriod", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsAccruedThisPeriod", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolidayPayCreditsAccruedThisPeriod;
                }
                if (vdrPayHoliday.IsNull("dblHolidayCreditsAdjustment"))
                {
                    rcmd.Parameters.Add("@dblHolidayCreditsAdjustment", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayCreditsAdjustment", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblHolidayCreditsAdjustment;
                }
                if (vdrPayHoliday.IsNull("dblBFHolCreditsAdjustment"))
                {
                    rcmd.Parameters.Add("@dblBFHolCreditsAdjustment", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFHolCreditsAdjustment", System.Data.SqlDbType.Float).Value = vdrPayHoliday.dblBFHolCreditsAdjustment;
                }
                if (vdrPayHoliday.IsNull("blnReleaseHolCreds"))
                {
                    // blnReleaseHolCreds defaults to false when null, like blnHolidayHours.
                    rcmd.Parameters.Add("@blnReleaseHolCreds", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnReleaseHolCreds", System.Data.SqlDbType.Bit).Value = vdrPayHoliday.blnReleaseHolCreds;
                }
                if (vdrPayHoliday.IsNull("lngFKEmployeeHoliday"))
                {
                    // A null lngFKEmployeeHoliday sends 0, like lngFKPay.
                    rcmd.Parameters.Add("@lngFKEmployeeHoliday", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployeeHoliday", System.Data.SqlDbType.Int).Value = vdrPayHoliday.lngFKEmployeeHoliday;
                }
                if (vdrPayHoliday.IsNull("strID"))
                {
                    // strID uses VarChar rather than NVarChar, and with no size set SqlClient
                    // sizes it from the value; a null ID sends an empty string.
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vdrPayHoliday.strID;
                }
            }
            catch (SqlException e)
            {
                // Both catch blocks set success to false and then rethrow, so false is never
                // returned; a caller sees either true or an exception.
                success = false;
                throw e;
            }
            catch (Exception e)
            {
                success = false;
                throw e;
            }

            // Reached only when every Add succeeded, so the result here is always true.
            return success;
        }

        public bool SetParameter(ref SqlCommand rcmd, PayHoliday vobjPayHoliday, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool success = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is added whenever the operation is an update, with no null test on
                    // lngPKPayHoliday.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPayHoliday.lngPKPayHoliday;
                }

                if (vobjPayHoliday.lngFKPay != null)
                {
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vobjPayHoliday.lngFKPay;
                }
                // A null date adds no parameter here, whereas the row overload would send the
                // shared default date.
                if (vobjPayHoliday.dtmStartDate != null)
                {
                    rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = vobjPayHoliday.dtmStartDate;
                }
                if (vobjPayHoliday.dtmEndDate != null)
                {
                    rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = vobjPayHoliday.dtmEndDate;
                }
                if (vobjPayHoliday.blnHolidayHours != null)
                {
                    rcmd.Parameters.Add("@blnHolidayHours", System.Data.SqlDbType.Bit).Value = vobjPayHoliday.blnHolidayHours;
                }
                if (vobjPayHoliday.dblHolsAllowance != null)
                {
                    rcmd.Parameters.Add("@dblHolsAllowance", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolsAllowance;
                }
                if (vobjPayHoliday.dblHolidayTaken != null)
                {
                    rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolidayTaken;
                }
                if (vobjPayHoliday.dblBFHolidayTaken != null)
                {
                    rcmd.Parameters.Add("@dblBFHolidayTaken", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblBFHolidayTaken;
                }
                if (vobjPayHoliday.dblHolidayGPPer != null)
                {
                    rcmd.Parameters.Add("@dblHolidayGPPer", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolidayGPPer;
                }
                if (vobjPayHoliday.dblHolidayPayCreditsTaken != null)
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolidayPayCreditsTaken;
                }
                if (vobjPayHoliday.dblBFHolidayPayCreditsAccrued != null)
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsAccrued", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblBFHolidayPayCreditsAccrued;
                }
                if (vobjPayHoliday.dblBFHolidayPayCreditsTaken != null)
                {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblBFHolidayPayCreditsTaken;
                }
                if (vobjPayHoliday.dblHolidayPayCreditsAccruedThisPeriod != null)
                {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsAccruedThisPeriod", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolidayPayCreditsAccruedThisPeriod;
                }
                if (vobjPayHoliday.dblHolidayCreditsAdjustment != null)
                {
                    rcmd.Parameters.Add("@dblHolidayCreditsAdjustment", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblHolidayCreditsAdjustment;
                }
                if (vobjPayHoliday.dblBFHolCreditsAdjustment != null)
                {
                    rcmd.Parameters.Add("@dblBFHolCreditsAdjustment", System.Data.SqlDbType.Float).Value = vobjPayHoliday.dblBFHolCreditsAdjustment;
                }
                // A null flag adds no @blnReleaseHolCreds, leaving it out of the command rather
                // than sending false.
                if (vobjPayHoliday.blnReleaseHolCreds != null)
                {
                    rcmd.Parameters.Add("@blnReleaseHolCreds", System.Data.SqlDbType.Bit).Value = vobjPayHoliday.blnReleaseHolCreds;
                }
                if (vobjPayHoliday.lngFKEmployeeHoliday != null)
                {
                    rcmd.Parameters.Add("@lngFKEmployeeHoliday", System.Data.SqlDbType.Int).Value = vobjPayHoliday.lngFKEmployeeHoliday;
                }
                // strID is the one field this overload always sends: a null ID becomes an empty
                // string, matching the row overload.
                if (vobjPayHoliday.strID == null)
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjPayHoliday.strID;
                }
            }
            catch (SqlException e)
            {
                // As in the row overload, the rethrow means success is true on every normal
                // return.
                success = false;
                throw e;
            }
            catch (Exception e)
            {
                success = false;
                throw e;
            }

            return success;
        }
    }
}
