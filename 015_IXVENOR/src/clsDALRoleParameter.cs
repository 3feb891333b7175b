/*
 * Fills a SqlCommand's parameter collection with the fields of a role, taken either from a typed
 * DataSet row or from a Lists.Table.Role object. Both overloads add the same named parameters
 * (@strRole, @lngenmInvoicingPermissions, @blnDeletable, @lngFKRolePreviousYear), and add @lngPK
 * only for an Update. The row overload replaces null columns with defaults, while the object
 * overload checks only the role name for null. Parameters are appended to whatever the command
 * already holds, so each command should be filled once.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IXVENOR.Datasets;

namespace IXVENOR
{
    internal class clsDALRoleParameter
    {
        /// <summary>
        /// Reads each column through IsNull before using the typed property, so a null column is
        /// sent as a default value.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd,
            Datasets.Standard.dstRole.tblRoleRow vdrRole,
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Any exception is rethrown, so a value that does get returned is always true.
            bool blnSucess = true;
            try
            {
                //First lets set the PK
                if(venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // An insert adds no @lngPK, so the command text used for inserts must not
                    // expect it.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrRole.lngPKRole;
                }

                //Now lets set the for parameters
                if (vdrRole.IsNull("strRole"))
                {
                    // A null name is sent as an empty string rather than as DBNull.
                    rcmd.Parameters.Add("@strRole", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRole", SqlDbType.NVarChar).Value = vdrRole.strRole;
                }

                if (vdrRole.IsNull("lngenmInvoicingPermissions"))
                {
                    // A null permission value is sent as 0, so the database sees no difference
                    // between zero and missing.
                    rcmd.Parameters.Add("@lngenmInvoicingPermissions", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmInvoicingPermissions",
                        SqlDbType.Int).Value = vdrRole.lngenmInvoicingPermissions;
                }

                if (vdrRole.IsNull("blnDeletable"))
                {
                    rcmd.Parameters.Add("@blnDeletable", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeletable",
                        SqlDbType.Bit).Value = vdrRole.blnDeletable;
                }

                // A role with no previous-year role gets 0 as its foreign key instead of DBNull.
                if (vdrRole.IsNull("lngFKRolePreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKRolePreviousYear",
                        SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKRolePreviousYear",
                        SqlDbType.Int).Value = vdrRole.lngFKRolePreviousYear;
                }
            }
            catch (SqlException vobjException)
            {
                // Setting the flag has no effect on the caller, because the exception is thrown
                // again straight away.
                blnSucess = false;
                throw (vobjException);
            }
            catch (Exception vobjException)
            {
                blnSucess = false;
                throw (vobjException);
            }
            return (blnSucess);
        }

        /// <summary>
        /// Same parameter names and PK rule as the row overload, so either source can fill the same
        /// command text.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd,
            Lists.Table.Role vobjRole,
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSucess = true;
            try
            {
                //First lets set the PK
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjRole.lngPKRole;
                }

                //Now lets set the for parameters
                if (vobjRole.strRole == null)
                {
                    rcmd.Parameters.Add("@strRole", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRole", SqlDbType.NVarChar).Value = vobjRole.strRole;
                }

                rcmd.Parameters.Add("@lngenmInvoicingPermissions",
                    SqlDbType.Int).Value = vobjRole.lngenmInvoicingPermissions;

                rcmd.Parameters.Add("@blnDeletable",
                    SqlDbType.Bit).Value = vobjRole.blnDeletable;

                rcmd.Parameters.Add("@lngFKRolePreviousYear",
                    SqlDbType.Int).Value = vobjRole.lngFKRolePreviousYear;
            }
            catch (SqlException vobjException)
            {
                blnSucess = false;
                throw (vobjException);
            }
            catch (Exception vobjException)
            {
                blnSucess = false;
                throw (vobjException);
            }
            // Returns true whenever no exception occurs.
            return (blnSucess);
        }
    }
}
