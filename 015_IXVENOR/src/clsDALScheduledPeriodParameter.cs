/*
 * Fills the parameters of a scheduled-period SqlCommand, either from a typed dataset row or from a
 * ScheduledPeriod object. Both overloads add the same parameter names in the same order. @lngPK is
 * added only for an Update, so the command for any other operation gets just the four column
 * parameters. The row overload turns null columns into fixed values, while the object overload
 * copies its values as they are.
 */
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    internal class clsDALScheduledPeriodParameter
    {
        /// <summary>
        /// Checks each nullable column with IsNull by name before reading it, because reading a
        /// null column through its typed property would throw.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstScheduledPeriod.tblScheduledPeriodRow vdrScheduledPeriod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            var vReturnValue = true;
            try
            {
                // Only updates need the key to find the row, so @lngPK is added only when the
                // operation is Update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                  
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrScheduledPeriod.lngPKScheduledPeriod;
                    
                }

                // A null foreign key is sent as 0 rather than DBNull, so the parameter always
                // carries an integer.
                if (vdrScheduledPeriod.IsNull("lngFKResourceSchedule"))
                {
                    rcmd.Parameters.Add("@lngFKResourceSchedule", SqlDbType.Int).Value = 0;
                }

                else
                {
                    rcmd.Parameters.Add("@lngFKResourceSchedule", SqlDbType.Int).Value = vdrScheduledPeriod.lngFKResourceSchedule;
                }

                // A null start time is sent as clsDefaultColumnValues.dtm_DEFAULT_VALUE rather
                // than DBNull; the end time below follows the same rule.
                if (vdrScheduledPeriod.IsNull("dtmStartTime"))
                {
                    rcmd.Parameters.Add("@dtmStartTime", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                else
                {
                    rcmd.Parameters.Add("@dtmStartTime", SqlDbType.DateTime).Value = vdrScheduledPeriod.dtmStartTime;
                }

                if (vdrScheduledPeriod.IsNull("dtmEndTime"))
                {
                    rcmd.Parameters.Add("@dtmEndTime", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                else
                {
                    rcmd.Parameters.Add("@dtmEndTime", SqlDbType.DateTime).Value = vdrScheduledPeriod.dtmEndTime;
                }

                // Like the resource schedule key, a missing previous-year link is sent as 0.
                if (vdrScheduledPeriod.IsNull("lngFKScheduledPeriodPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKScheduledPeriodPreviousYear", SqlDbType.Int).Value = 0;
                }

                else
                {
                    rcmd.Parameters.Add("@lngFKScheduledPeriodPreviousYear", SqlDbType.Int).Value = vdrScheduledPeriod.lngFKScheduledPeriodPreviousYear;
                }

            }

            catch (SqlException e)
            {
                vReturnValue = false;
                throw e;
            }

            catch (System.Exception e)
            {
                vReturnValue = false;
                throw e;
            }
            return vReturnValue;

        }
        /// <summary>
        /// Object overload: it has no null checks, so each property value goes to its parameter
        /// unchanged.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, ScheduledPeriod vobjScheduledPeriod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            var vReturnValue = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjScheduledPeriod.lngPKScheduledPeriod;
                }
                rcmd.Parameters.Add("@lngFKResourceSchedule", SqlDbType.Int).Value = vobjScheduledPeriod.lngFKResourceSchedule;
                rcmd.Parameters.Add("@dtmStartTime", SqlDbType.DateTime).Value = vobjScheduledPeriod.dtmStartTime;
                rcmd.Parameters.Add("@dtmEndTime", SqlDbType.DateTime).Value = vobjScheduledPeriod.dtmEndTime;
                rcmd.Parameters.Add("@lngFKScheduledPeriodPreviousYear", SqlDbType.Int).Value = vobjScheduledPeriod.lngFKScheduledPeriodPreviousYear;
            }
            catch (SqlException e)
            {
                vReturnValue = false;
                throw e;
            }
            catch (System.Exception e)
            {
                vReturnValue = false;
                throw e;
            }
            return vReturnValue;
        }
    }
}
