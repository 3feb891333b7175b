/*
 * Fills a SQL command's parameters from one VPDB name record, given either as a typed dataset row
 * or as a list object. The caller builds the SqlCommand and its text, then calls one SetParameter
 * overload with the operation. The method only appends to rcmd.Parameters, and it either returns
 * true or lets the exception propagate. The row overload always sends all four data columns and
 * swaps database nulls for fixed values. The object overload leaves out null properties, except
 * the name.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    internal class clsDALLUVPDBNameParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, dstLUVPDBName.tblLUVPDBNameRow vdrLUVPDBName, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool success = true;

            try
            {
                // Only an update adds the key, and it goes first in the collection; any other
                // operation leaves @lngPK out.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrLUVPDBName.lngPKLUVPDBName;
                }

                if (vdrLUVPDBName.IsNull("lngSortOrder"))
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = vdrLUVPDBName.lngSortOrder;
                }
                if (vdrLUVPDBName.IsNull("blnModifiable"))
                {
                    rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = vdrLUVPDBName.blnModifiable;
                }
                if (vdrLUVPDBName.IsNull("strVPDBName"))
                {
                    // NVarChar is given no size, so SqlClient sizes the parameter from the length
                    // of the value.
                    rcmd.Parameters.Add("@strVPDBName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVPDBName", System.Data.SqlDbType.NVarChar).Value = vdrLUVPDBName.strVPDBName;
                }
                if (vdrLUVPDBName.IsNull("lngFKLUVPDBNamePreviousYear"))
                {
                    // A missing previous-year link is sent as 0, not as a database null.
                    rcmd.Parameters.Add("@lngFKLUVPDBNamePreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUVPDBNamePreviousYear", System.Data.SqlDbType.Int).Value = vdrLUVPDBName.lngFKLUVPDBNamePreviousYear;
                }
            }
            catch (SqlException e)
            {
                // The method either returns true or throws, so success never reaches the caller as
                // false.
                success = false;
                throw e;
            }
            catch (Exception e)
            {
                success = false;
                throw e;
            }

            return success;
        }

        /// <summary>
        /// Unlike the row overload, a null sort order, modifiable flag or previous-year link adds
        /// no parameter at all, so the command's parameter list shrinks. Only the name still falls
        /// back to an empty string.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, LUVPDBName vobjLUVPDBName, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool success = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjLUVPDBName.lngPKLUVPDBName;
                }

                if (vobjLUVPDBName.lngSortOrder != null)
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = vobjLUVPDBName.lngSortOrder;
                }
                if (vobjLUVPDBName.blnModifiable != null)
                {
                    rcmd.Parameters.Add("@blnModifiable", System.Data.SqlDbType.Bit).Value = vobjLUVPDBName.blnModifiable;
                }
                if (vobjLUVPDBName.strVPDBName == null)
                {
                    rcmd.Parameters.Add("@strVPDBName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVPDBName", System.Data.SqlDbType.NVarChar).Value = vobjLUVPDBName.strVPDBName;
                }
                if (vobjLUVPDBName.lngFKLUVPDBNamePreviousYear != null)
                {
                    rcmd.Parameters.Add("@lngFKLUVPDBNamePreviousYear", System.Data.SqlDbType.Int).Value = vobjLUVPDBName.lngFKLUVPDBNamePreviousYear;
                }
            }
            catch (SqlException e)
            {
                success = false;
                throw e;
            }
            catch (Exception e)
            {
                success = false;
                throw e;
            }

            return success;
        }
    }
}
