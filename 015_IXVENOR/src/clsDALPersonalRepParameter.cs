/*
 * Fills a SqlCommand's parameter collection from one personal representative record for an insert
 * or an update. One overload reads a typed dataset row and the other reads a plain object, and
 * both add the same named parameters in the same order. An update adds @lngPK first. Null row
 * columns and null strings are sent as 0 or an empty string instead of database nulls. Any failure
 * is rethrown to the caller.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so calls on one instance do not affect each other.
    /// </summary>
    class clsDALPersonalRepParameter
    {

        /// <summary>
        /// Every column is checked with IsNull by name before it is read, since the typed row's
        /// getters throw on DBNull. The parameters are appended to rcmd's collection in a fixed
        /// order, each named after its column with an @ prefix.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstPersonalRep.tblPersonalRepRow vdrPersonalRep, clsEnum.enmSQLOperation venmSQLOperation)
        {

            // This stays true on every path that returns. The catch blocks set it to false and
            // then rethrow, so failures surface only as exceptions.
            bool blnReturn = true;
            try
            {

                // if on the update, create the parameter for the lngPK
                if( venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read without an IsNull check, so an update needs the row's key to
                    // be set. Operations other than Update get no @lngPK at all.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPersonalRep.lngPKPersonalRep;
                }

                if (vdrPersonalRep.IsNull("lngFKTitlePersonalRep"))
                {
                    // A null title key becomes 0. A DBNull lngFKTitlePersonalRep is therefore sent
                    // as @lngFKTitlePersonalRep = 0, the same as a stored 0.
                    rcmd.Parameters.Add("@lngFKTitlePersonalRep", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKTitlePersonalRep", System.Data.SqlDbType.Int).Value = vdrPersonalRep.lngFKTitlePersonalRep;
                }

                if (vdrPersonalRep.IsNull("lngFKEmployee"))
                {
                    // A null employee key is sent as 0 in the same way as the title key.
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrPersonalRep.lngFKEmployee;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepSurname"))
                {
                    // A null name or address column is sent as an empty string. The same rule
                    // applies to every string column through the post code.
                    rcmd.Parameters.Add("@strPersonalRepSurname", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepSurname", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepSurname;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepForenames"))
                {
                    rcmd.Parameters.Add("@strPersonalRepForenames", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepForenames", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepForenames;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepAddress1"))
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress1", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepAddress1;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepAddress2"))
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress2", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepAddress2;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepAddress3"))
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress3", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepAddress3;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepAddress4"))
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress4", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepAddress4;
                }

                if (vdrPersonalRep.IsNull("strPersonalRepPostCode"))
                {
                    rcmd.Parameters.Add("@strPersonalRepPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepPostCode", System.Data.SqlDbType.NVarChar).Value = vdrPersonalRep.strPersonalRepPostCode;
                }

                if (vdrPersonalRep.IsNull("lngFKPersonalRepPreviousYear"))
                {
                    // A null previous-year link becomes 0, matching the other integer keys.
                    rcmd.Parameters.Add("@lngFKPersonalRepPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPersonalRepPreviousYear", System.Data.SqlDbType.Int).Value = vdrPersonalRep.lngFKPersonalRepPreviousYear;
                }

            }
            catch (SqlException vSQLException)
            {
                // Handled the same as any other exception: the flag is cleared and the same
                // exception object is thrown on.
                blnReturn = false;
                throw vSQLException;
            }
            catch (Exception vException)
            {
                blnReturn = false;
                throw vException;
            }

            return blnReturn;

        }

        /// <summary>
        /// Uses the same parameter names and order as the row overload, so either kind of record
        /// can fill the same command. The integer keys are sent unchanged, while null strings
        /// become empty strings.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, PersonalRep vobjPersonalRep, clsEnum.enmSQLOperation venmSQLOperation)
        {

            bool blnReturn = true;
            try
            {

                // if on the update, create the parameter for the lngPK
                if( venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The object's key is used as it stands, so it must be set before an update.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPersonalRep.lngPKPersonalRep;
                }

                // The title and employee keys are sent as held, with no mapping of missing values
                // to 0 as the row overload does for DBNull.
                rcmd.Parameters.Add("@lngFKTitlePersonalRep", System.Data.SqlDbType.Int).Value = vobjPersonalRep.lngFKTitlePersonalRep;

                rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjPersonalRep.lngFKEmployee;

                // A null string becomes an empty string and an existing empty string passes
                // through unchanged, so both reach the database as "".
                if (vobjPersonalRep.strPersonalRepSurname == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepSurname", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepSurname", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepSurname;
                }

                if (vobjPersonalRep.strPersonalRepForenames == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepForenames", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepForenames", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepForenames;
                }

                if (vobjPersonalRep.strPersonalRepAddress1 == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress1", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepAddress1;
                }

                if (vobjPersonalRep.strPersonalRepAddress2 == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress2", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepAddress2;
                }

                if (vobjPersonalRep.strPersonalRepAddress3 == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress3", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepAddress3;
                }

                if (vobjPersonalRep.strPersonalRepAddress4 == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepAddress4", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepAddress4;
                }

                if (vobjPersonalRep.strPersonalRepPostCode == null)
                {
                    rcmd.Parameters.Add("@strPersonalRepPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPersonalRepPostCode", System.Data.SqlDbType.NVarChar).Value = vobjPersonalRep.strPersonalRepPostCode;
                }

                // The previous-year link is sent exactly as held by the object.
                rcmd.Parameters.Add("@lngFKPersonalRepPreviousYear", System.Data.SqlDbType.Int).Value = vobjPersonalRep.lngFKPersonalRepPreviousYear;

            }
            catch (SqlException vSQLException)
            {
                // The flag is cleared and the exception is rethrown, so the false value is never
                // returned.
                blnReturn = false;
                throw vSQLException;
            }
            catch (Exception vException)
            {
                blnReturn = false;
                throw vException;
            }

            // This is reached only after every parameter was added, so the value is true.
            return blnReturn;

        }

    }
}
