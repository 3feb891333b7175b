/*
 * Copies one employee absence record into named, typed parameters on a SqlCommand before it is
 * executed. Two SetParameter overloads take the record either as a dataset row or as a list
 * object. Both add the same eight field parameters in the same order, and add @lngPK ahead of them
 * only when the operation is Update. The row overload replaces each database null with a fixed
 * default, while the object overload passes values through and guards only the description.
 * Parameters are appended and never cleared, so each call adds to whatever rcmd already holds.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields; each call works only on the command and record it is given.
    /// </summary>
    class clsDALEmployeeAbsenceParameter
    {
        /// <summary>
		/// This function will set the parameters to select, insert, update or delete in the database
		/// </summary>
		/// <param name="rcmd">The command object in question</param>
		/// <param name="vdrEmployeeAbsence">The datarow with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSucceeded = true;
			try
			{
				// The key is bound only for Update; for every other operation the command gets no
				// @lngPK parameter at all.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeAbsence.lngPKEmployeeAbsence; }
				// IsNull is checked before each typed property is read, since reading a typed row
				// column that holds DBNull throws. A null employee key is sent as 0, so a row
				// without an employee gives @lngFKEmployee = 0 instead of a database null.
				if (vdrEmployeeAbsence.IsNull("lngFKEmployee") == true)
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeAbsence.lngFKEmployee;
				}
				if (vdrEmployeeAbsence.IsNull("lngenmAbsenceType") == true)
				{
					rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = vdrEmployeeAbsence.lngenmAbsenceType;
				}
				if (vdrEmployeeAbsence.IsNull("dtmAbsenceStartDate") == true)
				{
					// A null start date is replaced by clsDefaultColumnValues.dtm_DEFAULT_VALUE,
					// and the end date below gets the same fallback.
					rcmd.Parameters.Add("@dtmAbsenceStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAbsenceStartDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAbsence.dtmAbsenceStartDate;
				}
				if (vdrEmployeeAbsence.IsNull("dtmAbsenceEndDate") == true)
				{
					rcmd.Parameters.Add("@dtmAbsenceEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAbsenceEndDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAbsence.dtmAbsenceEndDate;
				}
				if (vdrEmployeeAbsence.IsNull("strAbsenceDescription") == true)
				{
					// A null description becomes an empty string.
					rcmd.Parameters.Add("@strAbsenceDescription", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAbsenceDescription", System.Data.SqlDbType.NVarChar).Value = vdrEmployeeAbsence.strAbsenceDescription;
				}
				if (vdrEmployeeAbsence.IsNull("dblERPensionContributionBeforeStatutoryLeave") == true)
				{
					rcmd.Parameters.Add("@dblERPensionContributionBeforeStatutoryLeave", System.Data.SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@dblERPensionContributionBeforeStatutoryLeave", System.Data.SqlDbType.Float).Value = vdrEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave;
				}
				if (vdrEmployeeAbsence.IsNull("blnERPensionPercentageBeforeStatutoryLeave") == true ) 
				{ 
					// A null flag is sent as false, so once stored it cannot be told apart from an
					// explicit false.
					rcmd.Parameters.Add("@blnERPensionPercentageBeforeStatutoryLeave", System.Data.SqlDbType.Bit).Value = false;
				}
				else 
				{ 	
					rcmd.Parameters.Add("@blnERPensionPercentageBeforeStatutoryLeave", System.Data.SqlDbType.Bit).Value = vdrEmployeeAbsence.blnERPensionPercentageBeforeStatutoryLeave;
				}
				if (vdrEmployeeAbsence.IsNull("lngFKEmployeeAbsencePreviousYear") == true)
				{
					rcmd.Parameters.Add("@lngFKEmployeeAbsencePreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployeeAbsencePreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeAbsence.lngFKEmployeeAbsencePreviousYear;
				}
			}
			catch (SqlException ex)
			{
				blnSucceeded = false;
				// The exception is rethrown to the caller, so the false set above never reaches
				// the return.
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
		/// <param name="vobjEmployeeAbsence">The object with data which will be used as parameters</param>
		/// <param name="venmSQLOperation">The SQL Operation we are gonna use it for</param>
		public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.EmployeeAbsence vobjEmployeeAbsence, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSucceeded = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) { rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeAbsence.lngPKEmployeeAbsence; }
				// Unlike the row overload, these properties are bound as they stand, with no null
				// test and no default substitution.
				rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeAbsence.lngFKEmployee;
				rcmd.Parameters.Add("@lngenmAbsenceType", System.Data.SqlDbType.Int).Value = vobjEmployeeAbsence.lngenmAbsenceType;
				rcmd.Parameters.Add("@dtmAbsenceStartDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAbsence.dtmAbsenceStartDate;
				rcmd.Parameters.Add("@dtmAbsenceEndDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAbsence.dtmAbsenceEndDate;
				// This is the only guarded field here: null maps to an empty string, which matches
				// what the row overload sends for a DBNull description.
				if (vobjEmployeeAbsence.strAbsenceDescription == null)
				{
 					rcmd.Parameters.Add("@strAbsenceDescription", System.Data.SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAbsenceDescription", System.Data.SqlDbType.NVarChar).Value = vobjEmployeeAbsence.strAbsenceDescription;
				}
				rcmd.Parameters.Add("@dblERPensionContributionBeforeStatutoryLeave", System.Data.SqlDbType.Float).Value = vobjEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave;
				rcmd.Parameters.Add("@blnERPensionPercentageBeforeStatutoryLeave", System.Data.SqlDbType.Bit).Value = vobjEmployeeAbsence.blnERPensionPercentageBeforeStatutoryLeave;
				rcmd.Parameters.Add("@lngFKEmployeeAbsencePreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeAbsence.lngFKEmployeeAbsencePreviousYear;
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
    
	}
}
