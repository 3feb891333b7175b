/*
 * Binds the fields of one title lookup record onto a SqlCommand as typed parameters, taking them
 * from either a typed dataset row or a list object. Each overload adds @lngPK first, and only for
 * an Update. It then adds @lngSortOrder, @blnModifiable, @strTitle, @lngGender and
 * @lngFKLUTitlePreviousYear in that order, giving five parameters for other operations and six for
 * updates. The row overload swaps every null column for 0, false or an empty string, while the
 * object overload swaps only a null title. Both report failure by rethrowing, never by returning
 * false.
 */
using IXVENOR.Datasets.Standard;
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR {
    internal class clsDALLUTitleParameter {
        #region SetParameter dr

        /// <summary>
        /// The row's table must contain every column named below, because IsNull with a column name
        /// throws for a name the table lacks.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUTitle.tblLUTitleRow vdrLUTitle, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                // Only an update binds the key; inserts never read lngPKLUTitle.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUTitle.lngPKLUTitle;
                }

                // Each column is checked with IsNull before its typed property is read, since that
                // property throws on DBNull. A missing sort order is sent as 0.
                if (vdrLUTitle.IsNull("lngSortOrder")) {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUTitle.lngSortOrder;
                }

                // A null flag is bound as false.
                if (vdrLUTitle.IsNull("blnModifiable")) {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUTitle.blnModifiable;
                }

                // A null title becomes "", so the command always carries a non-null string.
                if (vdrLUTitle.IsNull("strTitle")) {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = vdrLUTitle.strTitle;
                }

                // A row with no gender binds @lngGender = 0, which the command cannot tell apart
                // from a stored 0.
                if (vdrLUTitle.IsNull("lngGender")) {
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vdrLUTitle.lngGender;
                }

                // A missing previous-year link is bound as 0 in the same way.
                if (vdrLUTitle.IsNull("lngFKLUTitlePreviousYear")) {
                    rcmd.Parameters.Add("@lngFKLUTitlePreviousYear", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngFKLUTitlePreviousYear", SqlDbType.Int).Value = vdrLUTitle.lngFKLUTitlePreviousYear;
                }
            } catch (SqlException e) {
                blnReturn = false;
                throw e;
            } catch (Exception e) {
                blnReturn = false;
                throw e;
            }
            // Every failure path throws before this point, so only true is returned.
            return blnReturn;
        }

        #endregion

        #region SetParameter obj

        /// <summary>
        /// Fills the same parameters in the same order from a list object instead of a dataset row.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.LUTitle vobjLUTitle, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUTitle.lngPKLUTitle;
                }

                // The two branches are identical, so whatever the property holds, including null,
                // becomes the parameter value unchanged.
                if (vobjLUTitle.lngSortOrder == null) {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUTitle.lngSortOrder;
                } else {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUTitle.lngSortOrder;
                }

                if (vobjLUTitle.blnModifiable == null) {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUTitle.blnModifiable;
                } else {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUTitle.blnModifiable;
                }

                // Only the title has a fallback: null is bound as an empty string.
                if (vobjLUTitle.strTitle == null) {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = vobjLUTitle.strTitle;
                }

                // Gender and the previous-year link are passed through as they stand, like the
                // sort order and flag above.
                if (vobjLUTitle.lngGender == null) {
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vobjLUTitle.lngGender;
                } else {
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vobjLUTitle.lngGender;
                }

                if (vobjLUTitle.lngFKLUTitlePreviousYear == null) {
                    rcmd.Parameters.Add("@lngFKLUTitlePreviousYear", SqlDbType.Int).Value = vobjLUTitle.lngFKLUTitlePreviousYear;
                } else {
                    rcmd.Parameters.Add("@lngFKLUTitlePreviousYear", SqlDbType.Int).Value = vobjLUTitle.lngFKLUTitlePreviousYear;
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
