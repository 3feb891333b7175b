/*
 * Copies one error-log record into the parameters of a SqlCommand so that a stored procedure can
 * save it; the method does not execute the command. One overload reads the record from a typed
 * dataset row and the other from an ErrorLog object. Both add the same parameter names in the same
 * order. For an update, a leading @lngPK carries the record's key. Each missing value is replaced
 * by a fixed default (empty text, 0, or clsDefaultColumnValues.dtm_DEFAULT_VALUE), so every
 * non-key parameter is always added.
 */
using System;
using System.Data.SqlClient;
using System.Data;

using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Class to Handle the Parametre Setting of Stored Procedures
    /// </summary>
    class clsDALErrorLogParameter
    {
        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vdrErrorLog">Reference to tblErrorLogRow Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, dstErrorLog.tblErrorLogRow vdrErrorLog, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts as true and is returned only on the normal path; both catch blocks rethrow,
            // so a caller never receives false.
            Boolean bOK = true;

            // Each call adds new entries to rcmd.Parameters rather than setting existing ones, so
            // the command should not already hold these names.
            try
            {

                // Only an update needs the key to find the row to change; an insert, or any other
                // operation value, leaves @lngPK out.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrErrorLog.lngPKErrorLog;

                // IsNull tests the named column for DBNull; reading a typed-row property whose
                // column is DBNull throws, so the test has to come first.
                if (!vdrErrorLog.IsNull("dtmErrorDate"))
                    rcmd.Parameters.Add("@dtmErrorDate", SqlDbType.DateTime).Value = vdrErrorLog.dtmErrorDate;
                else
                    rcmd.Parameters.Add("@dtmErrorDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                // A missing user name is sent as an empty string rather than NULL.
                if (!vdrErrorLog.IsNull("strUserName"))
                    rcmd.Parameters.Add("@strUserName", SqlDbType.NVarChar).Value = vdrErrorLog.strUserName;
                else
                    rcmd.Parameters.Add("@strUserName", SqlDbType.NVarChar).Value = "";

                // A missing error number is sent as 0, which the procedure cannot tell apart from
                // a real error number of 0.
                if (!vdrErrorLog.IsNull("lngErrorNumber"))
                    rcmd.Parameters.Add("@lngErrorNumber", SqlDbType.Int).Value = vdrErrorLog.lngErrorNumber;
                else
                    rcmd.Parameters.Add("@lngErrorNumber", SqlDbType.Int).Value = 0;

                if (!vdrErrorLog.IsNull("strErrorDescription"))
                    rcmd.Parameters.Add("@strErrorDescription", SqlDbType.NVarChar).Value = vdrErrorLog.strErrorDescription;
                else
                    rcmd.Parameters.Add("@strErrorDescription", SqlDbType.NVarChar).Value = "";

                if (!vdrErrorLog.IsNull("strErrorSource"))
                    rcmd.Parameters.Add("@strErrorSource", SqlDbType.NVarChar).Value = vdrErrorLog.strErrorSource;
                else
                    rcmd.Parameters.Add("@strErrorSource", SqlDbType.NVarChar).Value = "";

            }
            catch (SqlException e)
            {
                // A database error raised while building parameters goes on to the caller
                // unchanged in type.
                bOK = false;
                throw e;
            }
            catch (Exception e)
            {
                bOK = false;
                throw e;
            }
            // Reached only when every parameter was added, so the value here is always true.
            return bOK;
        }

        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vobjErrorLog">Reference to ErrorLog Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, ErrorLog vobjErrorLog, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Mirrors the row-based overload, but tests the object's members against null instead
            // of testing dataset columns for DBNull.
            Boolean bOK = true;

            try
            {

                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjErrorLog.lngPKErrorLog;

                // Falls back to the shared default date when the member is null, the same value
                // the row overload uses for a DBNull date.
                if (vobjErrorLog.dtmErrorDate != null)
                    rcmd.Parameters.Add("@dtmErrorDate", SqlDbType.DateTime).Value = vobjErrorLog.dtmErrorDate;
                else
                    rcmd.Parameters.Add("@dtmErrorDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                if (vobjErrorLog.strUserName != null)
                    rcmd.Parameters.Add("@strUserName", SqlDbType.NVarChar).Value = vobjErrorLog.strUserName;
                else
                    rcmd.Parameters.Add("@strUserName", SqlDbType.NVarChar).Value = "";

                // Same 0 default as the row overload, so both input forms produce identical
                // parameters for the same missing data.
                if (vobjErrorLog.lngErrorNumber != null)
                    rcmd.Parameters.Add("@lngErrorNumber", SqlDbType.Int).Value = vobjErrorLog.lngErrorNumber;
                else
                    rcmd.Parameters.Add("@lngErrorNumber", SqlDbType.Int).Value = 0;

                if (vobjErrorLog.strErrorDescription != null)
                    rcmd.Parameters.Add("@strErrorDescription", SqlDbType.NVarChar).Value = vobjErrorLog.strErrorDescription;
                else
                    rcmd.Parameters.Add("@strErrorDescription", SqlDbType.NVarChar).Value = "";

                if (vobjErrorLog.strErrorSource != null)
                    rcmd.Parameters.Add("@strErrorSource", SqlDbType.NVarChar).Value = vobjErrorLog.strErrorSource;
                else
                    rcmd.Parameters.Add("@strErrorSource", SqlDbType.NVarChar).Value = "";

            }
            catch (SqlException e)
            {
                // As in the row overload, failures surface only as exceptions, never as a false
                // result.
                bOK = false;
                throw e;
            }
            catch (Exception e)
            {
                bOK = false;
                throw e;
            }
            return bOK;
        }
    }
}
