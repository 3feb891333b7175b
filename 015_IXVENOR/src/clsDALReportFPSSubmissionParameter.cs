/*
 * Fills the parameter collection of a SqlCommand with one FPS submission report record so the
 * caller can run an insert or update. The record carries a company and user key, two timestamps, a
 * pay frequency, a period range and a previous-year link. The values come either from a typed
 * dataset row or from a ReportFPSSubmission object. Both overloads add @lngPK only for an Update,
 * then append the other eight parameters in the same fixed order. The row overload turns database
 * nulls into 0, an empty string or clsDefaultColumnValues.dtm_DEFAULT_VALUE. The object overload
 * binds its values unchanged except for a null pay frequency. Parameters are appended and never
 * cleared, so the command should not already hold these names.
 */
using System;
using System.Drawing.Printing;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Standard.dstReportFPSSubmissionTableAdapters;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALReportFPSSubmissionParameter
	{
		/// <summary>
		/// Row overload: every column is checked with IsNull before its typed property is read,
		/// because that property throws on a DBNull column.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, dstReportFPSSubmission.tblReportFPSSubmissionRow vdrReportFPSSubmission, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool functionReturnValue = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// Read without a null check, so a row passed for an Update must already have
					// its primary key.
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngPKReportFPSSubmission;
				}
				// A null company key becomes 0. A null user key, either period or the
				// previous-year link is treated the same way below.
				if (vdrReportFPSSubmission.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngFKCompany;
				}
				if (vdrReportFPSSubmission.IsNull("lngFKUser"))
				{
					rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngFKUser;
				}
				if (vdrReportFPSSubmission.IsNull("dtmLastFPSDateTime"))
				{
					// Both timestamps fall back to a shared default from clsDefaultColumnValues
					// rather than DBNull, so a stored row never holds a null date from this path.
					rcmd.Parameters.Add("@dtmLastFPSDateTime", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLastFPSDateTime", System.Data.SqlDbType.DateTime).Value = vdrReportFPSSubmission.dtmLastFPSDateTime;
				}
				if (vdrReportFPSSubmission.IsNull("dtmLastCalculationDateTime"))
				{
					rcmd.Parameters.Add("@dtmLastCalculationDateTime", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLastCalculationDateTime", System.Data.SqlDbType.DateTime).Value = vdrReportFPSSubmission.dtmLastCalculationDateTime;
				}
				// Pay frequency is bound as VarChar, unlike the NVarChar strings in the printer
				// parameters; a null column becomes an empty string.
				if (vdrReportFPSSubmission.IsNull("strPayFrequency"))
				{
					rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.VarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.VarChar).Value = vdrReportFPSSubmission.strPayFrequency;
				}
				if (vdrReportFPSSubmission.IsNull("lngFromPeriod"))
				{
					rcmd.Parameters.Add("@lngFromPeriod", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFromPeriod", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngFromPeriod;
				}
				// With both periods null the range is sent as 0 to 0.
				if (vdrReportFPSSubmission.IsNull("lngToPeriod"))
				{
					rcmd.Parameters.Add("@lngToPeriod", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngToPeriod", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngToPeriod;
				}
				if (vdrReportFPSSubmission.IsNull("lngFKReportFPSSubmissionPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKReportFPSSubmissionPreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKReportFPSSubmissionPreviousYear", System.Data.SqlDbType.Int).Value = vdrReportFPSSubmission.lngFKReportFPSSubmissionPreviousYear;
				}
			}
			catch (System.Data.SqlClient.SqlException e)
			{
				functionReturnValue = false;
				throw e;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				throw e;
			}
			// Exceptions are rethrown, so the caller sees either true or an exception, never
			// false.
			return functionReturnValue;
		}

		/// <summary>
		/// Object overload: integer properties are bound as they are, so a value of 0 is sent as 0,
		/// which matches what the row overload substitutes for a null column.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, ReportFPSSubmission vobjReportFPSSubmission, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool functionReturnValue = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngPKReportFPSSubmission;
				}
				if (vobjReportFPSSubmission.lngFKCompany == 0)
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKCompany;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKCompany;
				}
				if (vobjReportFPSSubmission.lngFKUser == 0)
				{
					rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKUser;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKUser;
				}
				// Both timestamps are bound straight from the object with no substitution of the
				// default date.
				if (vobjReportFPSSubmission.dtmLastFPSDateTime == null)
				{
					rcmd.Parameters.Add("@dtmLastFPSDateTime", System.Data.SqlDbType.DateTime).Value = vobjReportFPSSubmission.dtmLastFPSDateTime;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLastFPSDateTime", System.Data.SqlDbType.DateTime).Value = vobjReportFPSSubmission.dtmLastFPSDateTime;
				}
				if (vobjReportFPSSubmission.dtmLastCalculationDateTime == null)
				{
					rcmd.Parameters.Add("@dtmLastCalculationDateTime", System.Data.SqlDbType.DateTime).Value = vobjReportFPSSubmission.dtmLastCalculationDateTime;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLastCalculationDateTime", System.Data.SqlDbType.DateTime).Value = vobjReportFPSSubmission.dtmLastCalculationDateTime;
				}
				// Only the pay frequency gets a fallback: a null string is sent as empty, as in
				// the row overload.
				if (vobjReportFPSSubmission.strPayFrequency == null)
				{
					rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.VarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.VarChar).Value = vobjReportFPSSubmission.strPayFrequency;
				}
				if (vobjReportFPSSubmission.lngFromPeriod == 0)
				{
					rcmd.Parameters.Add("@lngFromPeriod", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFromPeriod;
				}
				else
				{
					rcmd.Parameters.Add("@lngFromPeriod", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFromPeriod;
				}
				if (vobjReportFPSSubmission.lngToPeriod == 0)
				{
					rcmd.Parameters.Add("@lngToPeriod", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngToPeriod;
				}
				else
				{
					rcmd.Parameters.Add("@lngToPeriod", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngToPeriod;
				}
				// A previous-year link of 0 is sent unchanged, so 0 here means the same as a null
				// link in the row overload.
				if (vobjReportFPSSubmission.lngFKReportFPSSubmissionPreviousYear == 0)
				{
					rcmd.Parameters.Add("@lngFKReportFPSSubmissionPreviousYear", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKReportFPSSubmissionPreviousYear;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKReportFPSSubmissionPreviousYear", System.Data.SqlDbType.Int).Value = vobjReportFPSSubmission.lngFKReportFPSSubmissionPreviousYear;
				}
			}
			catch (System.Data.SqlClient.SqlException e)
			{
				functionReturnValue = false;
				throw e;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				throw e;
			}
			return functionReturnValue;
		}
	}
}
