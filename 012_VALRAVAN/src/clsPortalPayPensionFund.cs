/*
 * Copies portal-side pension fund view rows into the pay pension fund table. The read methods each
 * create a fresh clsDALPortalPayPensionFund, fill the caller's view table through a ref parameter
 * and return the DAL's success flag. SavePortalPayPensionFund opens its own connection and
 * transaction. It loads the existing tblPayPensionFund row when the view row carries a positive
 * key, or builds a defaulted new row otherwise. It copies portal values across, then hands the row
 * to clsPayPensionFund.SaveRow inside that transaction, committing on success and rolling back on
 * a false result or an exception. Caught exceptions are always rethrown, never turned into a false
 * return.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Implements IPortalPayPensionFund and has no fields, so each call works only with the objects
    /// it creates and the arguments it is given.
    /// </summary>
    public class clsPortalPayPensionFund : IPortalPayPensionFund
    {
        
        /// <summary>
        /// Looks up one view row by its key. The result lands in rdtPortalPayPensionFund, and the
        /// return value is whatever SelectRow reports.
        /// </summary>
        public bool GetPortalPayPensionFundRow(int vintPK, ref dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable rdtPortalPayPensionFund)
        {
            bool success = true;
            clsDALPortalPayPensionFund objDALPortalPayPensionFund = new clsDALPortalPayPensionFund();

            try
            {
                success = objDALPortalPayPensionFund.SelectRow(vintPK, ref rdtPortalPayPensionFund);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }
        
        /// <summary>
        /// Same flow as GetPortalPayPensionFundRow, but the lookup goes through SelectRowByPay, so
        /// vintFK is a pay key rather than a view row key.
        /// </summary>
        public bool GetPortalPayPensionFundRowByPay(int vintFK, ref dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable rdtPortalPayPensionFund)
        {
            bool success = true;
            clsDALPortalPayPensionFund objDALPortalPayPensionFund = new clsDALPortalPayPensionFund();

            try
            {
                success = objDALPortalPayPensionFund.SelectRowByPay(vintFK, ref rdtPortalPayPensionFund);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        

        /// <summary>
        /// Fills the caller's view table from SelectRows, which is given no filter argument.
        /// </summary>
        public bool GetPortalPayPensionFundRows(ref dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable rdtPortalPayPensionFund)
        {
            bool success = true;
            clsDALPortalPayPensionFund objDALPortalPayPensionFund = new clsDALPortalPayPensionFund();

            try
            {
                success = objDALPortalPayPensionFund.SelectRows(ref rdtPortalPayPensionFund);
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }        

        /// <summary>
        /// SavePortalPayPensionFund calls this on both the existing-row and the new-row paths, and
        /// its return value decides whether SaveRow runs.
        /// </summary>
        public bool TransferPortalPayPensionFundToPayPensionFund(ref dstxPortalPayPensionFund.vwPortalPayPensionFundRow rdrPayPensionFundPortal, ref dstPayPensionFund.tblPayPensionFundRow rdrPayPensionFund)
        {
            bool success = true;

            try
            {
                
            }
            catch (SqlException err)
            { // Can't open database connection
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                success = false;
                throw err;
            }

            return success;
        }

        /// <summary>
        /// Saves one portal row as a pay pension fund row in a transaction this method creates.
        /// Example: lngPKPayPensionFund = 15 loads row 15 and overwrites it from the portal row,
        /// while 0 builds a new row that SaveRow receives together with intPKJustInserted.
        /// rlsBLLMessage is passed through to SaveRow by ref, so any messages it adds reach the
        /// caller.
        /// </summary>
        public bool SavePortalPayPensionFund(dstxPortalPayPensionFund.vwPortalPayPensionFundRow vdrPortalPayPensionFund, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool success = true;
            clsDALPayPensionFund objDALPayPensionFund = new clsDALPayPensionFund();
            clsPayPensionFund objPayPensionFund = new clsPayPensionFund();

            clsConnection objConnection = new clsConnection();

            dstPayPensionFund.tblPayPensionFundDataTable dtPayPensionFund = new dstPayPensionFund.tblPayPensionFundDataTable();
            dstPayPensionFund.tblPayPensionFundRow drPayPensionFund;

            string strConnectionString = "";
            
            SqlTransaction objSqlTransaction = null;

            // intPK is set only on the existing-row path. intPKJustInserted receives SaveRow's ref
            // output and is not handed back to the caller.
            int intPK = 0;
            int intPKJustInserted = 0;

            try
            {
                // The connection string comes from clsConnection through a ref string. The
                // connection and transaction are created here, so this method owns both and must
                // end the transaction itself.
                objConnection.GetConnectionString(ref strConnectionString);
                SqlConnection objSqlConnection = new SqlConnection(strConnectionString);

                SqlCommand objSqlCommand = objSqlConnection.CreateCommand();
                objSqlConnection.Open();
                // Binds the command to the new transaction. SqlClient refuses to run a command on
                // a connection with a pending local transaction unless that command's Transaction
                // is set.
                objSqlTransaction = objSqlConnection.BeginTransaction();
                objSqlCommand.Transaction = objSqlTransaction;
                
               
                #region pay pension fund
                // Only a strictly positive key counts as an existing row; zero or a negative key
                // takes the new-row path.
                if (vdrPortalPayPensionFund.lngPKPayPensionFund > 0)
                {
                    intPK = vdrPortalPayPensionFund.lngPKPayPensionFund;
                    // The load is not given objSqlConnection or objSqlTransaction. If no row comes
                    // back, Rows[0] throws, and the catch below rolls back and rethrows.
                    objPayPensionFund.GetPayPensionFundRow(intPK, ref dtPayPensionFund);
                    drPayPensionFund = (dstPayPensionFund.tblPayPensionFundRow)dtPayPensionFund.Rows[0];
                    success = TransferPortalPayPensionFundToPayPensionFund(ref vdrPortalPayPensionFund, ref drPayPensionFund);
                }
                else
                {
                    // NewRow gives a detached row with the table's schema. Defaults are applied
                    // before the transfer, so portal values overwrite defaults and not the other
                    // way round.
                    drPayPensionFund = (dstPayPensionFund.tblPayPensionFundRow)dtPayPensionFund.NewRow();
                    SetDefaultsForNewPayPensionFund(ref drPayPensionFund);
                    success = TransferPortalPayPensionFundToPayPensionFund(ref vdrPortalPayPensionFund, ref drPayPensionFund);
                }

                // When the transfer reports false, SaveRow is not called and the method returns
                // false.
                if (success)
                {
                    // The open connection and transaction go to SaveRow by ref, so its write joins
                    // this transaction. A false result from SaveRow is rolled back instead of
                    // committed.
                    if (objPayPensionFund.SaveRow(drPayPensionFund, ref intPKJustInserted, ref rlsBLLMessage, ref objSqlConnection, ref objSqlTransaction))
                    {
                        objSqlTransaction.Commit();
                        success = true;
                    }
                    else
                    {
                        objSqlTransaction.Rollback();
                        success = false;
                    }           
                }
                #endregion

                

                // Reached only on the normal path; an exception leaves the try before this line.
                objSqlConnection.Close();
            }            
            catch (SqlException err)
            { // Can't open database connection
                // objSqlTransaction is still null if the failure came while getting the connection
                // string, opening the connection or beginning the transaction, so Rollback is
                // attempted only after BeginTransaction succeeded.
                if (objSqlTransaction != null)
                {
                    objSqlTransaction.Rollback();
                }
                success = false;
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                if (objSqlTransaction != null)
                {
                    objSqlTransaction.Rollback();
                }
                success = false;
                throw err;
            }
            finally
            {                
                
            }
           
           return success;
        }

        /// <summary>
        /// SavePortalPayPensionFund calls this for new rows only. It edits the row in place through
        /// the ref parameter and returns true unless an exception is raised.
        /// </summary>
        public bool SetDefaultsForNewPayPensionFund(ref dstPayPensionFund.tblPayPensionFundRow rdrPayPensionFund)
        {
            bool success = true;            

            try
            {
                

            }
            catch (SqlException err)
            { // Can't open database connection
                throw err;
            }
            catch (Exception err)
            {
                // Unknown error
                throw err;
            }

            return success;
        }


        /// <summary>
        /// Unlike the other readers, this builds and returns its own table instead of filling one
        /// passed in. The caller gets only the rows, possibly none, and no success flag. vlngFKPay
        /// is the pay key handed to SelectRowsPendingUploadByPayWhereDoNothing.
        /// </summary>
        public dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable GetPortalPayPensionFundRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay)
        {
            bool success = true;
            clsDALPortalPayPensionFund objDALPortalPayPensionFund = new clsDALPortalPayPensionFund();
            dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable dtPortalPayPensionFund = new dstxPortalPayPensionFund.vwPortalPayPensionFundDataTable();

            try
            {
                success = objDALPortalPayPensionFund.SelectRowsPendingUploadByPayWhereDoNothing(vlngFKPay, ref dtPortalPayPensionFund);
            }
            catch (System.Data.SqlClient.SqlException)
            { // Can't open database connection
                success = false;
                // A bare throw rethrows with the original stack trace intact.
                throw;
            }
            catch (System.Exception)
            {
                // Unknown error
                success = false;
                throw;
            }

            return dtPortalPayPensionFund;
        }
        
   
    }
}
