/*
 * Loads the gender pay gap employee rows for one company and tax year by passing the request to
 * the IXVENOR gender pay gap data access class, which fills the caller's list. SQL and other
 * exceptions are rethrown unchanged in type.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    public class clsGenderPayGap
    {
        #region Public Methods

        #region Selection

        /// <summary>
        /// The rows land in the caller's list through the ref argument, chosen by company key and
        /// by the last day of the tax year.
        /// </summary>
        public bool GetRowsGenderPayGapEmployee(ref List<IXVENOR.Lists.StoredProcedure.GenderPayGapEmployee> rlsGenderPayGapEmployee, Int32 vlngPKCompany, DateTime vdtmLastDayInTaxYear)
        {
            Boolean blnReturn = true;
            IXVENOR.clsDALGenderPayGap objDALGenderPayGap = new IXVENOR.clsDALGenderPayGap();

            try
            {
                // The result is whatever bool the data access call returns; a fresh data access
                // object is made for each call.
                blnReturn = objDALGenderPayGap.SelectRowsGenderPayGapEmployee(ref rlsGenderPayGapEmployee, vlngPKCompany, vdtmLastDayInTaxYear);
            }
            catch (System.Data.SqlClient.SqlException edaSqlExecption)
            {
                blnReturn = false;
                throw (edaSqlExecption);
            }
            catch (Exception e)
            {
                blnReturn = false;
                throw (e);
            }

            return blnReturn;
        }

        #endregion

        #endregion
    }
}
