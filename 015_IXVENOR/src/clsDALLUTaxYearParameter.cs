/*
 * Copies one tax-year lookup record into a SqlCommand's parameters, taking the values from either
 * a typed dataset row or a LUTaxYear object. Both overloads add the same parameter names in the
 * same order and add @lngPK only for updates, so one command text can serve either source. Each
 * call adds new parameters, so a command should be given these parameters once.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    class clsDALLUTaxYearParameter
    {
        /// <summary>
        /// Fills the command from a typed dataset row, putting a default in place of each null
        /// column so that no DBNull reaches the command. It returns true once all parameters are
        /// added; any exception is rethrown rather than turned into a false result.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUTaxYear.tblLUTaxYearRow vdrLUTaxYear, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool SetParameter = true;

            try
            {
                // Only an update needs the primary key to select its row, so inserts leave @lngPK
                // out.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUTaxYear.lngPKLUTaxYear;
                }
                // The column is tested by name first because reading a null column through a typed
                // row property throws instead of returning a value.
                if (vdrLUTaxYear.IsNull("lngSortOrder"))
                {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUTaxYear.lngSortOrder;
                }
                if (vdrLUTaxYear.IsNull("blnModifiable"))
                {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUTaxYear.blnModifiable;
                }
                if (vdrLUTaxYear.IsNull("strTaxYear"))
                {
                    rcmd.Parameters.Add("@strTaxYear", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTaxYear", SqlDbType.NVarChar).Value = vdrLUTaxYear.strTaxYear;
                }
                // A missing previous-year link is sent as 0, the same default used for the sort
                // order.
                if (vdrLUTaxYear.IsNull("lngFKLUTaxYearPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYearPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYearPreviousYear", SqlDbType.Int).Value = vdrLUTaxYear.lngFKLUTaxYearPreviousYear;
                }
            }
            catch (SqlException ex)
            {
                SetParameter = false;
                throw ex;
            }
            catch (Exception ex)
            {
                SetParameter = false;
                throw ex;
            }
            return SetParameter;

        }

        /// <summary>
        /// Fills the command from the object overload. Its sort order, modifiable flag and
        /// previous-year key are passed as they stand, and only the tax-year string is checked,
        /// with null becoming an empty string as in the row overload.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, LUTaxYear vobjLUTaxYear, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool SetParameter = true;

            try
            {
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUTaxYear.lngPKLUTaxYear;
                }
                rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUTaxYear.lngSortOrder;
                rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUTaxYear.blnModifiable;
                if ((vobjLUTaxYear.strTaxYear == null))
                {
                    rcmd.Parameters.Add("@strTaxYear", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTaxYear", SqlDbType.NVarChar).Value = vobjLUTaxYear.strTaxYear;
                }
                rcmd.Parameters.Add("@lngFKLUTaxYearPreviousYear", SqlDbType.Int).Value = vobjLUTaxYear.lngFKLUTaxYearPreviousYear;
            }
            catch (SqlException ex)
            {
                SetParameter = false;
                throw ex;
            }
            catch (Exception ex)
            {
                SetParameter = false;
                throw ex;
            }
            return SetParameter;

        }
    }
}
