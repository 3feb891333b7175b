/*
 * Copies one typed temp new record row into the parameters of a caller-supplied SqlCommand so the
 * command can insert or update that row. Each column gets a typed parameter, and a null column is
 * sent as 0, an empty string or a default date, never as a database null. An existing comment says
 * when the key parameter is added. The command's SQL text must use these parameter names.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{   /// <summary>
    /// Fills the parameters of a database command from a temp new record row.
    /// Missing column values are replaced with default values.
    /// </summary>
    internal class clsDALTempNewRecordParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordRow vdrTempNewRecord, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool lblnResult = true;
            try
            {
                // The primary key is only needed when updating an existing record
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrTempNewRecord.lngPKTempNewRecord;
                }

                // IsNull is checked first because a typed row property throws when its column
                // holds DBNull. The (object) cast gives both ternary branches one type. For
                // example, a null lngWebPrimaryKey is sent as 0.
                rcmd.Parameters.Add("@lngWebPrimaryKey", SqlDbType.BigInt).Value = vdrTempNewRecord.IsNull("lngWebPrimaryKey")
                    ? (object)0
                    : vdrTempNewRecord.lngWebPrimaryKey;

                rcmd.Parameters.Add("@lngLocalPrimaryKey", SqlDbType.Int).Value = vdrTempNewRecord.IsNull("lngLocalPrimaryKey")
                    ? (object)0
                    : vdrTempNewRecord.lngLocalPrimaryKey;

                // Null text columns become "" rather than DBNull, so the stored value is an empty
                // string.
                rcmd.Parameters.Add("@strEntityName", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strEntityName")
                    ? ""
                    : vdrTempNewRecord.strEntityName;

                rcmd.Parameters.Add("@strEntityDescription", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strEntityDescription")
                    ? ""
                    : vdrTempNewRecord.strEntityDescription;

                rcmd.Parameters.Add("@strRelatedEntityDescription", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strRelatedEntityDescription")
                    ? ""
                    : vdrTempNewRecord.strRelatedEntityDescription;

                rcmd.Parameters.Add("@strXMLData", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strXMLData")
                    ? ""
                    : vdrTempNewRecord.strXMLData;

                rcmd.Parameters.Add("@strDownloadedByUser", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strDownloadedByUser")
                    ? ""
                    : vdrTempNewRecord.strDownloadedByUser;

                // A null download time is replaced with the shared default date constant instead
                // of being left empty.
                rcmd.Parameters.Add("@dtmDownloaded", SqlDbType.DateTime).Value = vdrTempNewRecord.IsNull("dtmDownloaded")
                    ? (object)clsDefaultColumnValues.dtm_DEFAULT_VALUE
                    : vdrTempNewRecord.dtmDownloaded;

                rcmd.Parameters.Add("@lngenmUpdateState", SqlDbType.Int).Value = vdrTempNewRecord.IsNull("lngenmUpdateState")
                    ? (object)0
                    : vdrTempNewRecord.lngenmUpdateState;

                rcmd.Parameters.Add("@lngenmProcessState", SqlDbType.Int).Value = vdrTempNewRecord.IsNull("lngenmProcessState")
                    ? (object)0
                    : vdrTempNewRecord.lngenmProcessState;

                rcmd.Parameters.Add("@lngWPKCompany", SqlDbType.Int).Value = vdrTempNewRecord.IsNull("lngWPKCompany")
                    ? (object)0
                    : vdrTempNewRecord.lngWPKCompany;

                rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrTempNewRecord.IsNull("strID")
                    ? ""
                    : vdrTempNewRecord.strID;
            }
            catch (SqlException)
            {
                lblnResult = false;
                // The bare throw passes the original exception and its stack trace on to the
                // caller.
                throw;
            }
            catch (Exception)
            {
                lblnResult = false;
                throw;
            }
            // This line is reached only when every parameter was added without an exception, so
            // the method returns true here.
            return lblnResult;
        }
    }
}
