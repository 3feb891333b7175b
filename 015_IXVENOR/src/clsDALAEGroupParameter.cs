/*
 * Fills the parameters of a SqlCommand with one AE group record, taken either from a typed dataset
 * row or from a list object. Both overloads add the same parameter names in the same order and
 * with the same SQL types, so one command text can be fed from either source. They add eight
 * column parameters, plus @lngPK in front of them for an Update. The caller builds the command,
 * calls SetParameter once and then executes it. A second call on the same command adds a second
 * set of parameters with the same names.
 */
using System.Data;
using System.Data.SqlClient;
using System;

namespace IXVENOR
{
    /// <summary>
    /// Holds no state, so one instance can serve any number of commands, and each call changes only
    /// the command passed in.
    /// </summary>
    internal class clsDALAEGroupParameter
    {
        /// <summary>
        /// Set parameters for tblAEGroup in DataRow
        /// </summary>
        /// <param name="rcmd">Parameters need set in a Command object</param>
        /// <param name="vdrAEGroup">tblAEGroup in DataRow</param>
        /// <param name="venmSQLOperation">Insert/Update</param>
        /// <returns>Set successfully or not</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Both catch blocks rethrow, so the only value that reaches the return is true. A
            // caller learns of a failure from the exception, not from a false result. rcmd is
            // passed by ref but never reassigned; only its Parameters collection changes.
            bool RetValue = true;
            try
            {
                // Only Update binds the key, so an insert command text must not refer to @lngPK.
                // Any other enum value also leaves @lngPK out.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrAEGroup.lngPKAEGroup;

                // Each column is tested with IsNull before its typed property is read, so that
                // property is read only when the column holds a value. A null column is sent as a
                // fixed default instead of DBNull: an empty string for text and 0 for integers.
                // The name passed to IsNull must be a column of the row's table, or DataRow.IsNull
                // throws.
                if (!vdrAEGroup.IsNull("strAEGroup"))
                    rcmd.Parameters.Add("@strAEGroup", SqlDbType.NVarChar).Value = vdrAEGroup.strAEGroup;
                else
                    rcmd.Parameters.Add("@strAEGroup", SqlDbType.NVarChar).Value = "";
                // A null company key is sent as 0, so the database receives 0 rather than NULL for
                // a missing company.
                if (!vdrAEGroup.IsNull("lngFKCompany"))
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrAEGroup.lngFKCompany;
                else
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                // For example, a row whose strNestGroupReference is null gives
                // @strNestGroupReference = "".
                if (!vdrAEGroup.IsNull("strNestGroupReference"))
                    rcmd.Parameters.Add("@strNestGroupReference", SqlDbType.NVarChar).Value = vdrAEGroup.strNestGroupReference;
                else
                    rcmd.Parameters.Add("@strNestGroupReference", SqlDbType.NVarChar).Value = "";
                if (!vdrAEGroup.IsNull("lngenmPortalRowStatus"))
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrAEGroup.lngenmPortalRowStatus;
                else
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
                if (!vdrAEGroup.IsNull("lngWPKAEGroup"))
                    rcmd.Parameters.Add("@lngWPKAEGroup", SqlDbType.Int).Value = vdrAEGroup.lngWPKAEGroup;
                else
                    rcmd.Parameters.Add("@lngWPKAEGroup", SqlDbType.Int).Value = 0;
                if (!vdrAEGroup.IsNull("lngFKAEGroupPreviousYear"))
                    rcmd.Parameters.Add("@lngFKAEGroupPreviousYear", SqlDbType.Int).Value = vdrAEGroup.lngFKAEGroupPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKAEGroupPreviousYear", SqlDbType.Int).Value = 0;
                if (!vdrAEGroup.IsNull("lngenmPortalStatus"))
                    rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = vdrAEGroup.lngenmPortalStatus;
                else
                    rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = 0;
                // strID is the only VarChar parameter; the other text parameters are NVarChar. No
                // size is given to any parameter, so SqlClient infers the length from each value.
                if (!vdrAEGroup.IsNull("strID"))
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrAEGroup.strID;
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
            }
            catch (SqlException ex)
            {
                // If an Add call fails partway, the parameters already added stay on the command
                // when the exception is rethrown.
                RetValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                RetValue = false;
                throw ex;
            }
            return RetValue;
        }

        /// <summary>
        /// Set parameters for tblAEGroup in Table
        /// </summary>
        /// <param name="rcmd">Parameters need set in a Command object</param>
        /// <param name="vobjAEGroup">tblAEGroup in Table</param>
        /// <param name="venmSQLOperation">Insert/Update</param>
        /// <returns>Set successfully or not</returns>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.AEGroup vobjAEGroup, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Adds the same parameters as the row overload, but only the string members are
            // checked for null. Numeric members are bound exactly as the object holds them.
            bool RetValue = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjAEGroup.lngPKAEGroup;

                // A null string becomes "", which matches what the row overload sends for a null
                // column.
                if (vobjAEGroup.strAEGroup != null)
                    rcmd.Parameters.Add("@strAEGroup", SqlDbType.NVarChar).Value = vobjAEGroup.strAEGroup;
                else
                    rcmd.Parameters.Add("@strAEGroup", SqlDbType.NVarChar).Value = "";
                // There is no null test here, unlike the row overload, which maps a null column to
                // 0.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjAEGroup.lngFKCompany;
                if (vobjAEGroup.strNestGroupReference != null)
                    rcmd.Parameters.Add("@strNestGroupReference", SqlDbType.NVarChar).Value = vobjAEGroup.strNestGroupReference;
                else
                    rcmd.Parameters.Add("@strNestGroupReference", SqlDbType.NVarChar).Value = "";
                rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vobjAEGroup.lngenmPortalRowStatus;
                rcmd.Parameters.Add("@lngWPKAEGroup", SqlDbType.Int).Value = vobjAEGroup.lngWPKAEGroup;
                rcmd.Parameters.Add("@lngFKAEGroupPreviousYear", SqlDbType.Int).Value = vobjAEGroup.lngFKAEGroupPreviousYear;
                rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = vobjAEGroup.lngenmPortalStatus;
                // As in the row overload, strID is bound as VarChar and falls back to "".
                if (vobjAEGroup.strID != null)
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vobjAEGroup.strID;
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
            }
            catch (SqlException ex)
            {
                RetValue = false;
                throw ex;
            }
            catch (Exception ex)
            {
                RetValue = false;
                throw ex;
            }
            return RetValue;
        }
    }
}
