/*
 * Fills the parameters of a caller-built stored-procedure command from one portal user session
 * row, for an insert or an update. Null columns are replaced by defaults: an empty string, 0 or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE. The command is not executed here;
 * clsDALPortalUserSession runs it.
 */
using System;
using System.Data;
using System.Data.SqlClient;

using IxneRex.Datasets.Standard;


namespace IxneRex
{
	internal class clsDALPortalUserSessionParameter
	{
		public bool SetParameter(ref SqlCommand rcmd, dstPortalUserSession.tblPortalUserSessionRow vdrPortalUserSession, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool _Result = true;

			try
			{
				// Only updates carry the BigInt key, read from lngWPKPortalUserSession without a
				// null check, so a row sent for update must have it set.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalUserSession.lngWPKPortalUserSession;
				}

				// The email address, the two tokens, the host and the browser become "" when null,
				// so the procedure sees an empty string instead of DBNull.
				if (vdrPortalUserSession.IsNull("strEmailAddress"))
				{
					rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vdrPortalUserSession.strEmailAddress;
				}

                if (vdrPortalUserSession.IsNull("strAccessToken"))
                {
                    rcmd.Parameters.Add("@strAccessToken", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAccessToken", SqlDbType.NVarChar).Value = vdrPortalUserSession.strAccessToken;
                }

                if (vdrPortalUserSession.IsNull("strRefreshToken"))
                {
                    rcmd.Parameters.Add("@strRefreshToken", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRefreshToken", SqlDbType.NVarChar).Value = vdrPortalUserSession.strRefreshToken;
                }

                if (vdrPortalUserSession.IsNull("strHost"))
                {
					rcmd.Parameters.Add("@strHost", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHost", SqlDbType.NVarChar).Value = vdrPortalUserSession.strHost;
				}


				// A null port number is sent as 0.
				if (vdrPortalUserSession.IsNull("intPortNo"))
				{
					rcmd.Parameters.Add("@intPortNo", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@intPortNo", SqlDbType.Int).Value = vdrPortalUserSession.intPortNo;
				}

				if (vdrPortalUserSession.IsNull("strBrowser"))
				{
					rcmd.Parameters.Add("@strBrowser", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBrowser", SqlDbType.NVarChar).Value = vdrPortalUserSession.strBrowser;
				}

				if (vdrPortalUserSession.IsNull("dtmDateTime"))
				{
					// Both date columns fall back to the shared default date. That default and any
					// stored value must fit the SQL DateTime range.
					rcmd.Parameters.Add("@dtmDateTime", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDateTime", SqlDbType.DateTime).Value = vdrPortalUserSession.dtmDateTime;
				}

				// The session status is sent as an Int and defaults to 0 when unset.
				if (vdrPortalUserSession.IsNull("lngenmStatus"))
				{
					rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = vdrPortalUserSession.lngenmStatus;
				}

				if (vdrPortalUserSession.IsNull("dtmAccesstokenExpiryDateTime"))
				{
					rcmd.Parameters.Add("@dtmAccesstokenExpiryDateTime", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAccesstokenExpiryDateTime", SqlDbType.DateTime).Value = vdrPortalUserSession.dtmAccesstokenExpiryDateTime;
				}
			}
			catch (SqlException)
			{
				_Result = false;
				throw;
			}
			catch (Exception)
			{
				_Result = false;
				throw;
			}

			// The catch blocks rethrow, so this returns true whenever it is reached.
			return _Result;
		}
	}
}
