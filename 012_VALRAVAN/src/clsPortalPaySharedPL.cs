using System;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Extended;
#region Namespaces
#endregion

namespace VALRAVAN
{
    /// <summary>
    /// Business layer for a pay run's shared payment records. It reads them from the extended view
    /// dataset through the data layer.
    /// </summary>
    public class clsPortalPaySharedPL : IPortalPaySharedPL
    {
        #region RetrieveMethodsByPortalPayDetail
        /// <summary>
        /// Fills the caller's view table with the shared records for the pay identified by vintFK.
        /// The return value reports whether any were found.
        /// </summary>
        public bool GetPortalPaySharedPLByPay(int vintFK, ref dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable rdtPortalPaySharedPL)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPortalPaySharedPL objDALPortalPaySharedPL = new clsDALPortalPaySharedPL();
            try
            {
                // ' The records are looked up by the passed in foreign
                // ' key variable value. If it finds any it returns true
                blnFound = objDALPortalPaySharedPL.SelectRowByPay(vintFK, ref rdtPortalPaySharedPL);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }

        /// <summary>
        /// Returns a new table holding the pay's records that are pending upload. No match gives an
        /// empty table, not null, so callers should check Rows.Count rather than test for null.
        /// </summary>
        public dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable GetPortalPaySharedPLRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPortalPaySharedPL objDALPortalPaySharedPL = new clsDALPortalPaySharedPL();
            // The table is created here, not passed in, so each call returns a separate instance
            // that the caller owns.
            dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable rdtPortalPaySharedPL = new dstxPortalPaySharedPL.vwPortalPaySharedPLDataTable();
            try
            {
                // ' The records pending upload for the passed in pay
                // ' are filled into the table that is returned
                blnFound = objDALPortalPaySharedPL.SelectRowsPendingUploadByPayWhereDoNothing(vlngFKPay, ref rdtPortalPaySharedPL);
            }
            catch (SqlException)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw;
            }
            catch (System.Exception)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw;
            }
            return rdtPortalPaySharedPL;
        }

        #endregion
    } // Of Class

}
