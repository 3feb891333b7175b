/*
 * Fills a SqlCommand's parameters from one employee SPP record, held either in a dataset row or in
 * a list object. The row overload tests every column with IsNull and substitutes 0, 0.0, false or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE by type, so no parameter carries a database null from
 * that path. The object overload binds all fourteen field properties as they are. Both add the
 * fields in the same order, and only an Update adds @lngPK before them. rcmd.Parameters is only
 * appended to, never cleared.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields; the only state touched is the command passed by ref.
    /// </summary>
    class clsDALEmployeeSPPParameter
    {
        /// <summary>
		/// This function will set the parameters to select, insert, update or delete in the database
		/// </summary>
		/// <param name="rcmd">The command object in question</param>
		/// <param name="vdrEmployeeSPP">The datarow with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, dstEmployeeSPP.tblEmployeeSPPRow vdrEmployeeSPP, clsEnum.enmSQLOperation venmSQLOperation)
		{
			// Only ever returned as true; any caught exception is rethrown before the return is
			// reached.
			bool blnSucceeded = true;
			try
			{
				// The record's own key is added as @lngPK from lngPKEmployeeSPP only for an
				// Update.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeSPP.lngPKEmployeeSPP; }
				// Checking IsNull first keeps the typed accessor from being read on a DBNull
				// column, where it would throw; a missing employee becomes 0.
				if (vdrEmployeeSPP.IsNull("lngFKEmployee") == true)
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeSPP.lngFKEmployee;
				}
				// Each of the three bit flags (blnAdoption, blnStillBirth, blnSC3Provided) falls
				// back to false when null.
				if (vdrEmployeeSPP.IsNull("blnAdoption") == true ) 
				{ 
					rcmd.Parameters.Add("@blnAdoption", System.Data.SqlDbType.Bit).Value = false;
				}
				else 
				{ 	
					rcmd.Parameters.Add("@blnAdoption", System.Data.SqlDbType.Bit).Value = vdrEmployeeSPP.blnAdoption;
				}
				// Six date columns share one fallback. A row whose dtmMatchNotified and
				// dtmActualDate are both null sends clsDefaultColumnValues.dtm_DEFAULT_VALUE for
				// @dtmMatchNotified and @dtmActualDate, while a filled dtmExpectedDate passes
				// through unchanged.
				if (vdrEmployeeSPP.IsNull("dtmMatchNotified") == true)
				{
					rcmd.Parameters.Add("@dtmMatchNotified", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmMatchNotified", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmMatchNotified;
				}
				if (vdrEmployeeSPP.IsNull("dtmExpectedDate") == true)
				{
					rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmExpectedDate;
				}
				if (vdrEmployeeSPP.IsNull("dtmActualDate") == true)
				{
					rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmActualDate;
				}
				if (vdrEmployeeSPP.IsNull("blnStillBirth") == true ) 
				{ 
					rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = false;
				}
				else 
				{ 	
					rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = vdrEmployeeSPP.blnStillBirth;
				}
				if (vdrEmployeeSPP.IsNull("dtmNotifiedLeaveStart") == true)
				{
					rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmNotifiedLeaveStart;
				}
				if (vdrEmployeeSPP.IsNull("dtmSPPStop") == true)
				{
					rcmd.Parameters.Add("@dtmSPPStop", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmSPPStop", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmSPPStop;
				}
				// A null lngBasicAdjustment is sent as 0 in an Int parameter.
				if (vdrEmployeeSPP.IsNull("lngBasicAdjustment") == true)
				{
					rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = vdrEmployeeSPP.lngBasicAdjustment;
				}
				// dblAverageWeeklyEarnings and dblLEL are Float parameters and default to 0.0 when
				// null.
				if (vdrEmployeeSPP.IsNull("dblAverageWeeklyEarnings") == true)
				{
					rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeSPP.dblAverageWeeklyEarnings;
				}
				if (vdrEmployeeSPP.IsNull("blnSC3Provided") == true ) 
				{ 
					rcmd.Parameters.Add("@blnSC3Provided", System.Data.SqlDbType.Bit).Value = false;
				}
				else 
				{ 	
					rcmd.Parameters.Add("@blnSC3Provided", System.Data.SqlDbType.Bit).Value = vdrEmployeeSPP.blnSC3Provided;
				}
				if (vdrEmployeeSPP.IsNull("dblLEL") == true)
				{
					rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = vdrEmployeeSPP.dblLEL;
				}
				if (vdrEmployeeSPP.IsNull("dtmNotifiedLeaveEnd") == true)
				{
					rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSPP.dtmNotifiedLeaveEnd;
				}
				// An unset previous-year link is sent as 0.
				if (vdrEmployeeSPP.IsNull("lngFKEmployeeSPPPreviousYear") == true)
				{
					rcmd.Parameters.Add("@lngFKEmployeeSPPPreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployeeSPPPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeSPP.lngFKEmployeeSPPPreviousYear;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				// Rethrowing hands the exception to the caller; the flag change above has no
				// effect on the result.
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
		/// <param name="vobjEmployeeSPP">The object with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.EmployeeSPP vobjEmployeeSPP, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSucceeded = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeSPP.lngPKEmployeeSPP; }
				// From here on every property is bound directly, with no default substitution, so
				// the values sent are exactly those on vobjEmployeeSPP, in the same order as the
				// row overload.
				rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeSPP.lngFKEmployee;
				rcmd.Parameters.Add("@blnAdoption", System.Data.SqlDbType.Bit).Value = vobjEmployeeSPP.blnAdoption;
				rcmd.Parameters.Add("@dtmMatchNotified", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmMatchNotified;
				rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmExpectedDate;
				rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmActualDate;
				rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = vobjEmployeeSPP.blnStillBirth;
				rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmNotifiedLeaveStart;
				rcmd.Parameters.Add("@dtmSPPStop", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmSPPStop;
				rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = vobjEmployeeSPP.lngBasicAdjustment;
				rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeSPP.dblAverageWeeklyEarnings;
				rcmd.Parameters.Add("@blnSC3Provided", System.Data.SqlDbType.Bit).Value = vobjEmployeeSPP.blnSC3Provided;
				rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = vobjEmployeeSPP.dblLEL;
				rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSPP.dtmNotifiedLeaveEnd;
				rcmd.Parameters.Add("@lngFKEmployeeSPPPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeSPP.lngFKEmployeeSPPPreviousYear;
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
			// Reached only when no Add call threw.
			return blnSucceeded;
		}
    
	}
}
