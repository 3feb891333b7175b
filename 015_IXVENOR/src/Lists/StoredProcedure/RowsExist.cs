/*
 * Copies the blnRowsExist column of each row that a SqlCommand returns into a list of RowsExist
 * objects, one object per row, in reader order.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace IXVENOR.Lists.StoredProcedure
{
    class RowsExist
    {
        #region private variables

        private bool _blnRowsExist;

        #endregion private variables.

        #region public variables

        public bool blnRowsExist { get { return _blnRowsExist; } set { _blnRowsExist = value; } }

        #endregion  public variables.

        #region Methods

        /// <summary>
        /// The command must be ready to execute with its connection open. Rows are appended to the
        /// list passed in, which is not cleared first, so an empty result leaves the list unchanged
        /// and returns true. A NULL in blnRowsExist fails the bool cast and, like any database
        /// error, reaches the caller as an exception.
        /// </summary>
        public static bool PopulateList(ref SqlCommand rcmd, ref List<RowsExist> rlsRowsExist)
        {
            bool blnPopulated = true;
            try
            {
                using (SqlDataReader result = rcmd.ExecuteReader())
                while (result.Read())
                {
                    RowsExist rowsexist = new RowsExist();
                    rowsexist.blnRowsExist = (bool)result["blnRowsExist"];
                    rlsRowsExist.Add(rowsexist);
                }
            }
            catch (SqlException ex)
            {
                blnPopulated = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnPopulated = false;
                throw ex;
            }
            return blnPopulated;
        }

        #endregion Methods

    }
}
