/*
 * Builds the parameter list of a SqlCommand for a company link, taken either from a typed dataset
 * row or from a list object. Both overloads add @lngPK only for Update, then the three foreign
 * keys as Int parameters, so the caller's command text must use these names. Failures are rethrown
 * to the caller rather than reported through the return value.
 */
using System;
using System.Linq;

namespace IXVENOR
{
    class clsDALCompanyLinkParameter
    {
        #region Set SQL Parameters from Company Link Row

        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Datasets.Standard.dstCompanyLink.tblCompanyLinkRow vdrCompanyLink, clsEnum.enmSQLOperation venmSQLOperation)
        {

            bool blnSuccess = true;

            try
            {
                // Only Update adds @lngPK, taken from lngPKCompanyLink; for any other operation
                // the key is left out, so that command text must not reference it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrCompanyLink.lngPKCompanyLink;
                }


                // The typed row's property getter throws on a DBNull column, so IsNull is checked
                // first and 0 is sent instead; a missing link is written as 0, not as NULL.
                if (vdrCompanyLink.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrCompanyLink.lngFKCompany;
                }
                if (vdrCompanyLink.IsNull("lngFKCompanyLinkedTo"))
                {
                    rcmd.Parameters.Add("@lngFKCompanyLinkedTo", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompanyLinkedTo", System.Data.SqlDbType.Int).Value = vdrCompanyLink.lngFKCompanyLinkedTo;
                }
                if (vdrCompanyLink.IsNull("lngFKCompanyLinkPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKCompanyLinkPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompanyLinkPreviousYear", System.Data.SqlDbType.Int).Value = vdrCompanyLink.lngFKCompanyLinkPreviousYear;
                }

                                

            }
            catch (System.Data.SqlClient.SqlException SQLe)
            {
                blnSuccess = false;
                // The exception goes on to the caller, so the false set just above is never
                // returned.
                throw SQLe;
            }
            catch (Exception Ex)
            {
                blnSuccess = false;
                throw Ex;
            }

            return blnSuccess;

        }


        #endregion

        #region Getting Parameters for Linked Company

        /// <summary>
        /// Same parameters as the row overload, but values are copied straight from the object with
        /// no null handling.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Lists.Table.CompanyLink vobjCompanyLink, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjCompanyLink.lngPKCompanyLink;
                }

                rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjCompanyLink.lngFKCompany;

                rcmd.Parameters.Add("@lngFKCompanyLinkedTo", System.Data.SqlDbType.Int).Value = vobjCompanyLink.lngFKCompanyLinkedTo;

                rcmd.Parameters.Add("@lngFKCompanyLinkPreviousYear", System.Data.SqlDbType.Int).Value = vobjCompanyLink.lngFKCompanyLinkPreviousYear;
            }
            catch (System.Data.SqlClient.SqlException SQLe)
            {
                blnSuccess = false;
                throw SQLe;
            }
            catch (Exception Ex)
            {
                blnSuccess = false;
                throw Ex;
            }
            // Reached only when every Add succeeded, so the result here is always true.
            return blnSuccess;
        }
        #endregion
    }
}
