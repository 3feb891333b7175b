using System;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.ExtendedTableAdapters;

namespace VALRAVAN
{
    /// <summary>
    /// Read-only access to the vwPortalPaySAP view. There are no insert, update or delete methods,
    /// since rows come from a view.
    /// </summary>
    public class clsPortalPaySAP : IPortalPaySAP
    {
        /***************************************************
        * GetPortalPaySAPRow()
        * Reads a record from the vwPortalPaySAP view
        *
        * Needs: Primary Key of PortalPaySAP to read.
        *        Reference to PortalPaySAP view.
        * Use:   1. Call with Primary Key.
        *        2. Then access view.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool GetPortalPaySAPRow(int vintPK, ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP)
        {
            //Set up classes.
            clsDALPortalPaySAP objPortalPaySAP = new clsDALPortalPaySAP();
            // Both catch blocks rethrow, so the caller gets the DAL's result or an exception.
            bool blnResult = true;

            //Get data.
            try
            {
                //Call stored procedure to get records.
                blnResult = objPortalPaySAP.SelectRow(vintPK, ref rdtPortalPaySAP);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // Rows are returned in the caller's table through the ref parameter.
            return blnResult;
        }
      /// <summary>Gets a SAP record for a given pay using the vwPortalPaySAP view. </summary>
      /// <param name="vintFK">The primary key of the pay to match against.</param>
      /// <param name="rdtPortalPaySAP">Reference to the table that is populated by procedure.</param>
      /// <returns>True if call succeeded.</returns>
      public bool GetPortalPaySAPRowByPay(int vintFK, ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP)
      {
            //Set up classes.
            clsDALPortalPaySAP objPortalPaySAP = new clsDALPortalPaySAP();
            // Looks up by pay key rather than by the view's own key. The number of rows per pay
            // depends on the view.
            bool blnResult = true;

            //Get data.
            try
            {
                //Call stored procedure to get records.
                blnResult = objPortalPaySAP.SelectRowByPay(vintFK, ref rdtPortalPaySAP);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // Rows are in the caller's table.
            return blnResult;
      }

        /***************************************************
        * GetPortalPaySAPRows()
        * Reads records from vwPortalPaySAP  view into a 
        * data table.
        *
        * Needs: A view to hold data if it's required.
        * Use:   1. Create table and pass to function.
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool GetPortalPaySAPRows(ref dstxPortalPaySAP.vwPortalPaySAPDataTable rdtPortalPaySAP)
        {
            //Set up classes.
            clsDALPortalPaySAP objPortalPaySAP = new clsDALPortalPaySAP();
            // Reads the whole view with no filter here.
            bool blnResult = true;

            //Get data.
            try
            {
                //Call stored procedure to get records.
                blnResult = objPortalPaySAP.SelectRows(ref rdtPortalPaySAP);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // Rows are in the caller's table.
            return blnResult;
        }

      /// <summary>
      /// Gets pending upload records for a pay.
      /// </summary>
      /// <param name="vlngFKPay">The Foreign Key of the pay to be quried.</param>
      /// <returns>The populated datatable</returns>
      public dstxPortalPaySAP.vwPortalPaySAPDataTable GetPortalPaySAPRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay)
      {
         //Set up classes.
         clsDALPortalPaySAP objPortalPaySAP = new clsDALPortalPaySAP();
         // This method returns the table, not a bool, so any failure reaches the caller only as an
         // exception.
         bool blnResult = true;

          // A new table is made on every call. The caller gets its own instance and, unless an
          // exception is thrown, never gets null.
          dstxPortalPaySAP.vwPortalPaySAPDataTable vwPortalPaySAP = new dstxPortalPaySAP.vwPortalPaySAPDataTable();

         //Get data.
         try
         {
            //Call stored procedure to get records.
            blnResult = objPortalPaySAP.SelectRowsPendingUploadByPayWhereDoNothing(vlngFKPay, ref vwPortalPaySAP);
         }
         // Deal with SQL Errors.
         catch (SqlException)
         {
            // Pass error back to form.
            blnResult = false;
            // A bare throw keeps the original stack trace for the form.
            throw;
         }
         // Other errors.
         catch (Exception)
         {
            // Pass error back to form.
            blnResult = false;
            // A bare throw keeps the original stack trace.
            throw;
         }

         // May hold no rows if nothing is pending for the pay, so callers should check Rows.Count
         // rather than test for null.
         return vwPortalPaySAP;
      }
    }
}
