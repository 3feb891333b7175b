/*
 * Fills a SqlCommand's parameter collection from one pension export record so the command can run
 * an insert or an update. Both overloads take the same record, one as a typed dataset row and one
 * as a plain object, and both add the same named parameters in the same order. For an update,
 * @lngPK is added first. Null columns and null strings are sent as 0, an empty string or false
 * rather than as database nulls. The command is changed in place, and a failure reaches the caller
 * only as a thrown exception.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields and keeps no state between calls, so one instance can fill any number of
    /// commands.
    /// </summary>
    class clsDALPensionExportParameter
    {

        /// <summary>
        /// Each column of the row maps to a parameter of the same name with an @ prefix. Every
        /// column is checked with IsNull by name before it is read, because the typed row's
        /// property getters throw when the column holds DBNull. The parameters are appended to
        /// whatever rcmd already holds. Only an Update operation changes which parameters are
        /// added.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstPensionExport.tblPensionExportRow vdrPensionExport, clsEnum.enmSQLOperation venmSQLOperation)
        {

            // Both catch blocks rethrow after clearing this flag, so a caller only ever receives
            // true and learns of a failure from the exception.
            bool blnReturn = true;
            try
            {

                // if on the update, create the parameter for the lngPK
                if( venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read without an IsNull check, so an update needs a row that
                    // already holds a key value. For any other operation @lngPK is never added, so
                    // the command text for those operations must not expect it.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPensionExport.lngPKPensionExport;
                }

                if (vdrPensionExport.IsNull("lngFKBeneficiary"))
                {
                    // A null foreign key is sent as 0, not DBNull. A row whose lngFKBeneficiary is
                    // DBNull therefore produces @lngFKBeneficiary = 0, and the database cannot
                    // tell it apart from a row that stores 0.
                    rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = vdrPensionExport.lngFKBeneficiary;
                }

                if (vdrPensionExport.IsNull("strFileDefinitionName"))
                {
                    // A null string column is sent as an empty string. No size is given for
                    // NVarChar, so SqlClient takes the size from the value. The same pattern
                    // repeats for every string column below.
                    rcmd.Parameters.Add("@strFileDefinitionName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strFileDefinitionName", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strFileDefinitionName;
                }

                if (vdrPensionExport.IsNull("strSQL"))
                {
                    rcmd.Parameters.Add("@strSQL", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    // The query text is passed as a parameter value to be stored, so it is not run
                    // or parsed by this command.
                    rcmd.Parameters.Add("@strSQL", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQL;
                }

                if (vdrPensionExport.IsNull("strExportFolder"))
                {
                    rcmd.Parameters.Add("@strExportFolder", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strExportFolder", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strExportFolder;
                }

                if (vdrPensionExport.IsNull("strDelimiter"))
                {
                    rcmd.Parameters.Add("@strDelimiter", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDelimiter", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strDelimiter;
                }

                if (vdrPensionExport.IsNull("strSourceQuery"))
                {
                    rcmd.Parameters.Add("@strSourceQuery", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSourceQuery", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSourceQuery;
                }

                if (vdrPensionExport.IsNull("strSQLHeader"))
                {
                    rcmd.Parameters.Add("@strSQLHeader", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLHeader", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLHeader;
                }

                if (vdrPensionExport.IsNull("strSQLTrailer"))
                {
                    rcmd.Parameters.Add("@strSQLTrailer", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLTrailer", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLTrailer;
                }

                if (vdrPensionExport.IsNull("strSQLFrom"))
                {
                    rcmd.Parameters.Add("@strSQLFrom", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLFrom", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLFrom;
                }

                if (vdrPensionExport.IsNull("strSQLWhere"))
                {
                    rcmd.Parameters.Add("@strSQLWhere", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLWhere", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLWhere;
                }

                if (vdrPensionExport.IsNull("strSQLOrderBy"))
                {
                    rcmd.Parameters.Add("@strSQLOrderBy", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLOrderBy", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLOrderBy;
                }

                if (vdrPensionExport.IsNull("strSQLGroupBy"))
                {
                    rcmd.Parameters.Add("@strSQLGroupBy", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLGroupBy", System.Data.SqlDbType.NVarChar).Value = vdrPensionExport.strSQLGroupBy;
                }

                if (vdrPensionExport.IsNull("blnUseStaffNo"))
                {
                    // A null flag is sent as false, so a missing setting and an explicit false are
                    // stored alike.
                    rcmd.Parameters.Add("@blnUseStaffNo", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUseStaffNo", System.Data.SqlDbType.Bit).Value = vdrPensionExport.blnUseStaffNo;
                }

                if (vdrPensionExport.IsNull("lngFKPensionExportPreviousYear"))
                {
                    // Like the beneficiary key, a null previous-year link is sent as 0.
                    rcmd.Parameters.Add("@lngFKPensionExportPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionExportPreviousYear", System.Data.SqlDbType.Int).Value = vdrPensionExport.lngFKPensionExportPreviousYear;
                }

            }
            catch (SqlException vSQLException)
            {
                // The SqlException block behaves exactly like the general one: it clears the flag
                // and throws the same exception object on to the caller.
                blnReturn = false;
                throw vSQLException;
            }
            catch (Exception vException)
            {
                blnReturn = false;
                throw vException;
            }

            // This is reached only when every Add succeeded, so the value is still true here.
            return blnReturn;

        }

        /// <summary>
        /// This overload adds the same parameter names in the same order as the row overload, so
        /// one command text can serve records from either source. Integer and boolean fields are
        /// passed as the object holds them. String fields are null-checked, and a null string
        /// becomes an empty string.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, PensionExport vobjPensionExport, clsEnum.enmSQLOperation venmSQLOperation)
        {

            bool blnReturn = true;
            try
            {

                // if on the update, create the parameter for the lngPK
                if( venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // For an update the key comes straight from the object, so it must already be
                    // set. For other operations the key parameter is omitted.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPensionExport.lngPKPensionExport;
                }

                // There is no substitution here: the value the object holds is sent unchanged,
                // whereas the row overload turns DBNull into 0.
                rcmd.Parameters.Add("@lngFKBeneficiary", System.Data.SqlDbType.Int).Value = vobjPensionExport.lngFKBeneficiary;

                // A string field that is null becomes an empty string, and an existing empty
                // string passes through unchanged. Both cases therefore reach the database as "".
                if (vobjPensionExport.strFileDefinitionName == null)
                {
                    rcmd.Parameters.Add("@strFileDefinitionName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strFileDefinitionName", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strFileDefinitionName;
                }

                if (vobjPensionExport.strSQL == null)
                {
                    rcmd.Parameters.Add("@strSQL", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQL", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQL;
                }

                if (vobjPensionExport.strExportFolder == null)
                {
                    rcmd.Parameters.Add("@strExportFolder", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strExportFolder", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strExportFolder;
                }

                if (vobjPensionExport.strDelimiter == null)
                {
                    rcmd.Parameters.Add("@strDelimiter", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDelimiter", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strDelimiter;
                }

                if (vobjPensionExport.strSourceQuery == null)
                {
                    rcmd.Parameters.Add("@strSourceQuery", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSourceQuery", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSourceQuery;
                }

                if (vobjPensionExport.strSQLHeader == null)
                {
                    rcmd.Parameters.Add("@strSQLHeader", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLHeader", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLHeader;
                }

                if (vobjPensionExport.strSQLTrailer == null)
                {
                    rcmd.Parameters.Add("@strSQLTrailer", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLTrailer", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLTrailer;
                }

                if (vobjPensionExport.strSQLFrom == null)
                {
                    rcmd.Parameters.Add("@strSQLFrom", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLFrom", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLFrom;
                }

                if (vobjPensionExport.strSQLWhere == null)
                {
                    rcmd.Parameters.Add("@strSQLWhere", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLWhere", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLWhere;
                }

                if (vobjPensionExport.strSQLOrderBy == null)
                {
                    rcmd.Parameters.Add("@strSQLOrderBy", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLOrderBy", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLOrderBy;
                }

                if (vobjPensionExport.strSQLGroupBy == null)
                {
                    rcmd.Parameters.Add("@strSQLGroupBy", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSQLGroupBy", System.Data.SqlDbType.NVarChar).Value = vobjPensionExport.strSQLGroupBy;
                }

                // The flag is sent exactly as held by the object. The row overload sends false
                // only when the column is DBNull.
                rcmd.Parameters.Add("@blnUseStaffNo", System.Data.SqlDbType.Bit).Value = vobjPensionExport.blnUseStaffNo;

                // The previous-year link is sent as held, so an unset link must already be 0 in
                // the object to match what the row overload would send.
                rcmd.Parameters.Add("@lngFKPensionExportPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionExport.lngFKPensionExportPreviousYear;

            }
            catch (SqlException vSQLException)
            {
                blnReturn = false;
                // The exception is rethrown after the flag is cleared, so the false value never
                // leaves the method.
                throw vSQLException;
            }
            catch (Exception vException)
            {
                blnReturn = false;
                throw vException;
            }

            // This is reached only after every parameter was added without an exception.
            return blnReturn;

        }

    }
}
