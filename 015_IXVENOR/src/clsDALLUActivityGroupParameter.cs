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
    class clsDALLUActivityGroupParameter
    {
        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vdrLUActivityGroup">Reference to tblLUActivityGroupRow Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, dstLUActivityGroup.tblLUActivityGroupRow vdrLUActivityGroup, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean bOK = true;

            try
            {

                // Only an update binds @lngPK. An insert procedure receives just the data columns.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUActivityGroup.lngPKLUActivityGroup;

                // The names passed to IsNull must match the dataset columns. A misspelt name
                // throws instead of taking the default.
                if (!vdrLUActivityGroup.IsNull("strActivityGroupName"))
                    rcmd.Parameters.Add("@strActivityGroupName", SqlDbType.NVarChar).Value = vdrLUActivityGroup.strActivityGroupName;
                else
                    rcmd.Parameters.Add("@strActivityGroupName", SqlDbType.NVarChar).Value = "";

                if (!vdrLUActivityGroup.IsNull("strDescription"))
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vdrLUActivityGroup.strDescription;
                else
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";

                // 0 means the group has no previous-year counterpart.
                if (!vdrLUActivityGroup.IsNull("lngFKLUActivityGroupPreviousYear"))
                    rcmd.Parameters.Add("@lngFKLUActivityGroupPreviousYear", SqlDbType.Int).Value = vdrLUActivityGroup.lngFKLUActivityGroupPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKLUActivityGroupPreviousYear", SqlDbType.Int).Value = 0;

            }
            catch (SqlException e)
            {
                bOK = false;
                // The exception goes back to the caller, so a normal return is always true.
                throw e;
            }
            catch (Exception e)
            {
                bOK = false;
                throw e;
            }
            return bOK;
        }

        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vobjLUActivityGroup">Reference to LUActivityGroup Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, LUActivityGroup vobjLUActivityGroup, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean bOK = true;

            try
            {

                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUActivityGroup.lngPKLUActivityGroup;

                // Same defaults as the row overload: empty text for names and descriptions, 0 for
                // the previous-year link.
                if (vobjLUActivityGroup.strActivityGroupName != null)
                    rcmd.Parameters.Add("@strActivityGroupName", SqlDbType.NVarChar).Value = vobjLUActivityGroup.strActivityGroupName;
                else
                    rcmd.Parameters.Add("@strActivityGroupName", SqlDbType.NVarChar).Value = "";

                if (vobjLUActivityGroup.strDescription != null)
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vobjLUActivityGroup.strDescription;
                else
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";

                // A null previous-year link is sent as 0, never DBNull.
                if (vobjLUActivityGroup.lngFKLUActivityGroupPreviousYear != null)
                    rcmd.Parameters.Add("@lngFKLUActivityGroupPreviousYear", SqlDbType.Int).Value = vobjLUActivityGroup.lngFKLUActivityGroupPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKLUActivityGroupPreviousYear", SqlDbType.Int).Value = 0;

            }
            catch (SqlException e)
            {
                bOK = false;
                // Exceptions propagate; the true return only signals that every parameter was
                // added.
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
