/*
 * Wraps the data-layer calls for a view-based table of rows. Each method creates a fresh
 * clsDALPortalPaySMP and forwards a key together with a typed table. Three methods return the data
 * layer's Boolean; the last returns a table it creates itself. No state is kept between calls, so
 * the methods can be called in any order. Exceptions from the data layer are rethrown, so a false
 * result can only come from the data layer's own return value.
 */
using System;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    public class clsPortalPaySMP : IPortalPaySMP
    {
        #region "SelectRow(...)"

        /// <summary>
        /// Looks up by primary key: the caller's table goes by ref to the data layer's SelectRow
        /// along with vintPK, and its Boolean is returned unchanged.
        /// </summary>
        public Boolean GetPortalPaySMPRow(int vintPK, ref dstxPortalPaySMP.vwPortalPaySMPDataTable rdtPortalPaySMP)
        {
            Boolean blnRvalue = true;
            clsDALPortalPaySMP objDALPortalPaySMP = new clsDALPortalPaySMP();

            try
            {
                blnRvalue = objDALPortalPaySMP.SelectRow(vintPK, ref rdtPortalPaySMP);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Same pattern as GetPortalPaySMPRow, but passes vintFK to SelectRowByPay instead of a
        /// primary key.
        /// </summary>
        public Boolean GetPortalPaySMPRowByPay(int vintFK, ref dstxPortalPaySMP.vwPortalPaySMPDataTable rdtPortalPaySMP)
        {
            Boolean blnRvalue = true;
            clsDALPortalPaySMP objDALPortalPaySMP = new clsDALPortalPaySMP();

            try
            {
                blnRvalue = objDALPortalPaySMP.SelectRowByPay(vintFK, ref rdtPortalPaySMP);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "SelectRows(...)"

        /// <summary>
        /// Calls SelectRows with no key or filter, passing the caller's table by ref.
        /// </summary>
        public Boolean GetPortalPaySMPRows(ref dstxPortalPaySMP.vwPortalPaySMPDataTable rdtPortalPaySMP)
        {
            Boolean blnRvalue = true;
            clsDALPortalPaySMP objDALPortalPaySMP = new clsDALPortalPaySMP();

            try
            {
                blnRvalue = objDALPortalPaySMP.SelectRows(ref rdtPortalPaySMP);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "GetRows...WhereNotDoNothing(...)"

        /// <summary>
        /// Returns the table itself rather than a Boolean. A new empty table is made on each call,
        /// passed by ref with vlngFKPay to the data layer's
        /// SelectRowsPendingUploadByPayWhereDoNothing, and returned after that call.
        /// </summary>
        public dstxPortalPaySMP.vwPortalPaySMPDataTable GetPortalPaySMPRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay)
        {
            Boolean blnRvalue = true;
            clsDALPortalPaySMP objDALPortalPaySMP = new clsDALPortalPaySMP();
            dstxPortalPaySMP.vwPortalPaySMPDataTable objdtPortalPaySMP = new dstxPortalPaySMP.vwPortalPaySMPDataTable();

            try
            {
                blnRvalue = objDALPortalPaySMP.SelectRowsPendingUploadByPayWhereDoNothing(vlngFKPay, ref objdtPortalPaySMP);
            }
            catch (SqlException) { blnRvalue = false; throw; }
            catch (Exception) { blnRvalue = false; throw; }

            return objdtPortalPaySMP;
        }

        #endregion
    }
}
