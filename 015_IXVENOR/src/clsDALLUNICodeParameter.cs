/*
 * Fills a SqlCommand's parameter collection from one code lookup record, given either as a typed
 * dataset row or as a list object. Both overloads add the same parameter names with the same SQL
 * types in the same order. @lngPK is added first, and only for an Update, so an insert command
 * gets four parameters and an update gets five. The row overload replaces each null column with 0,
 * false or an empty string before binding, while the object overload replaces only a null string.
 */
using IXVENOR.Datasets.Standard;
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR {
    internal class clsDALLUNICodeParameter {
        #region SetParameter dr

        /// <summary>
        /// Parameters are appended to the command the caller passes in. The method returns true
        /// whenever it returns normally; any failure while binding leaves by an exception, so a
        /// caller never sees false.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUNICode.tblLUNICodeRow vdrLUNICode, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                // For any other operation the row's key column is neither read nor bound.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUNICode.lngPKLUNICode;
                }

                // IsNull is tested before each typed property because the generated property
                // throws when its column holds DBNull. A null sort order is sent as 0, so the
                // database cannot tell it from a stored 0.
                if (vdrLUNICode.IsNull("lngSortOrder")) {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUNICode.lngSortOrder;
                }

                // A null flag is sent as false.
                if (vdrLUNICode.IsNull("blnModifiable")) {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUNICode.blnModifiable;
                }

                // A null code is sent as an empty string. No size is set on the NVarChar
                // parameter, so its length follows the value.
                if (vdrLUNICode.IsNull("strNICode")) {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = vdrLUNICode.strNICode;
                }

                // Example: a row with no previous-year link binds @lngFKLUNICodePreviousYear = 0,
                // not DBNull.
                if (vdrLUNICode.IsNull("lngFKLUNICodePreviousYear")) {
                    rcmd.Parameters.Add("@lngFKLUNICodePreviousYear", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngFKLUNICodePreviousYear", SqlDbType.Int).Value = vdrLUNICode.lngFKLUNICodePreviousYear;
                }
            } catch (SqlException e) {
                blnReturn = false;
                throw e;
            } catch (Exception e) {
                blnReturn = false;
                throw e;
            }
            // Reached only when every Add succeeded, so the value here is always true.
            return blnReturn;
        }

        #endregion

        #region SetParameter obj

        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.LUNICode vobjLUNICode, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUNICode.lngPKLUNICode;
                }

                // Both branches bind the property itself, so a null sort order, flag or link is
                // passed through as it stands rather than replaced by 0 or false.
                if (vobjLUNICode.lngSortOrder == null) {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUNICode.lngSortOrder;
                } else {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUNICode.lngSortOrder;
                }

                if (vobjLUNICode.blnModifiable == null) {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUNICode.blnModifiable;
                } else {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUNICode.blnModifiable;
                }

                // The string is the only field given a fallback here: null becomes "", as in the
                // row overload.
                if (vobjLUNICode.strNICode == null) {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = vobjLUNICode.strNICode;
                }

                if (vobjLUNICode.lngFKLUNICodePreviousYear == null) {
                    rcmd.Parameters.Add("@lngFKLUNICodePreviousYear", SqlDbType.Int).Value = vobjLUNICode.lngFKLUNICodePreviousYear;
                } else {
                    rcmd.Parameters.Add("@lngFKLUNICodePreviousYear", SqlDbType.Int).Value = vobjLUNICode.lngFKLUNICodePreviousYear;
                }
            } catch (SqlException e) {
                blnReturn = false;
                throw e;
            } catch (Exception e) {
                blnReturn = false;
                throw e;
            }
            return blnReturn;
        }

        #endregion

    }
}
