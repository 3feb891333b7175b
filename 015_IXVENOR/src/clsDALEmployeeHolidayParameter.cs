/*
 * Binds one employee holiday record to named, typed parameters on a SqlCommand. One SetParameter
 * overload reads a dataset row and swaps every database null for a default. Keys and types get 0,
 * the four taken amounts get 0.0, and dates get clsDefaultColumnValues.dtm_DEFAULT_VALUE. The
 * other overload reads a list object and binds every property unchanged. Both add the same nine
 * field parameters in one order and put @lngPK first only for an Update. Nothing is removed from
 * rcmd.Parameters, so calls accumulate on the command.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Stateless: both overloads act only on the arguments passed in.
    /// </summary>
    class clsDALEmployeeHolidayParameter
    {
        /// <summary>
		/// This function will set the parameters to select, insert, update or delete in the database
		/// </summary>
		/// <param name="rcmd">The command object in question</param>
		/// <param name="vdrEmployeeHoliday">The datarow with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, dstEmployeeHoliday.tblEmployeeHolidayRow vdrEmployeeHoliday, clsEnum.enmSQLOperation venmSQLOperation)
		{
			// Left true on a normal pass; a failure leaves the method through the rethrow in a
			// catch block instead of returning false.
			bool blnSucceeded = true;
			try
			{
				// @lngPK is bound from lngPKEmployeeHoliday only when venmSQLOperation is Update.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeHoliday.lngPKEmployeeHoliday; }
				// IsNull guards each typed accessor, which would throw on a DBNull column; an
				// unset employee key is sent as 0.
				if (vdrEmployeeHoliday.IsNull("lngFKEmployee") == true)
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeHoliday.lngFKEmployee;
				}
				if (vdrEmployeeHoliday.IsNull("lngenmAbsenceType") == true)
				{
					rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = vdrEmployeeHoliday.lngenmAbsenceType;
				}
				if (vdrEmployeeHoliday.IsNull("dtmStartDate") == true)
				{
					// A null start date and a null end date both fall back to the shared default
					// date value.
					rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeHoliday.dtmStartDate;
				}
				if (vdrEmployeeHoliday.IsNull("dtmEndDate") == true)
				{
					rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeHoliday.dtmEndDate;
				}
				// The four taken amounts each default independently. A row with dblHolidayTaken =
				// 1.5 and a null dblHolidayHoursTaken sends @dblHolidayTaken = 1.5 and
				// @dblHolidayHoursTaken = 0.0.
				if (vdrEmployeeHoliday.IsNull("dblHolidayTaken") == true)
				{
					rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = vdrEmployeeHoliday.dblHolidayTaken;
				}
				if (vdrEmployeeHoliday.IsNull("dblHolidayHoursTaken") == true)
				{
					rcmd.Parameters.Add("@dblHolidayHoursTaken", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolidayHoursTaken", System.Data.SqlDbType.Float).Value = vdrEmployeeHoliday.dblHolidayHoursTaken;
				}
				if (vdrEmployeeHoliday.IsNull("dblHolidayPayCreditsTaken") == true)
				{
					rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vdrEmployeeHoliday.dblHolidayPayCreditsTaken;
				}
				if (vdrEmployeeHoliday.IsNull("dblActualHolidayPayCreditsTaken") == true)
				{
					rcmd.Parameters.Add("@dblActualHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblActualHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vdrEmployeeHoliday.dblActualHolidayPayCreditsTaken;
				}
				if (vdrEmployeeHoliday.IsNull("lngFKEmployeeHolidayPreviousYear") == true)
				{
					// A null previous-year link is sent as 0, like the other keys.
					rcmd.Parameters.Add("@lngFKEmployeeHolidayPreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployeeHolidayPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeHoliday.lngFKEmployeeHolidayPreviousYear;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			return blnSucceeded;
		}
		
		/// <summary>
		/// This function will set the parameters to select, insert, update or delete in the database
		/// </summary>
		/// <param name="rcmd">The command object in question</param>
		/// <param name="vobjEmployeeHoliday">The object with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.EmployeeHoliday vobjEmployeeHoliday, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSucceeded = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeHoliday.lngPKEmployeeHoliday; }
				// The object overload binds each property directly, without the default
				// substitution the row overload applies.
				rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeHoliday.lngFKEmployee;
				rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = vobjEmployeeHoliday.lngenmAbsenceType;
				rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeHoliday.dtmStartDate;
				rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeHoliday.dtmEndDate;
				rcmd.Parameters.Add("@dblHolidayTaken", System.Data.SqlDbType.Float).Value = vobjEmployeeHoliday.dblHolidayTaken;
				rcmd.Parameters.Add("@dblHolidayHoursTaken", System.Data.SqlDbType.Float).Value = vobjEmployeeHoliday.dblHolidayHoursTaken;
				rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vobjEmployeeHoliday.dblHolidayPayCreditsTaken;
				rcmd.Parameters.Add("@dblActualHolidayPayCreditsTaken", System.Data.SqlDbType.Float).Value = vobjEmployeeHoliday.dblActualHolidayPayCreditsTaken;
				rcmd.Parameters.Add("@lngFKEmployeeHolidayPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeHoliday.lngFKEmployeeHolidayPreviousYear;
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnSucceeded = false;
				throw ex;
			}
			// Only reached when every Add call succeeds, so it returns true.
			return blnSucceeded;
		}
	}
}
