/*
 * Business-layer operations for portal NI records. The read wrappers hand a caller-supplied typed
 * table to clsDALPortalPayNI. SavePortalPayNI turns one portal row into a PayNI row and saves it
 * inside a single SQL transaction. When the portal row carries a positive lngPKPayNI it loads that
 * PayNI row; otherwise it starts a new row and applies SetDefaultsForNewPayNI first. It then calls
 * TransferPortalPayNIToPayNI and passes the row to clsPayNI.SaveRow on the same connection and
 * transaction. Every method rethrows exceptions, so a bool result only reports failures that the
 * lower layers signal without throwing.
 */
using System;
using System.Collections.Generic;
using IXVENOR;

namespace VALRAVAN
{
    public class clsPortalPayNI : IPortalPayNI
    {
        /// <summary>
        /// Fills rdtPortalPayNI with the view row keyed by vintPK through the DAL's SelectRow and
        /// returns the DAL's flag; SQL and other exceptions reach the caller.
        /// </summary>
        public bool GetPortalPayNIRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnRtn = true;
            clsDALPortalPayNI objDALPortalPayNI = new clsDALPortalPayNI();
            try
            {
                blnRtn = objDALPortalPayNI.SelectRow(vintPK, ref rdtPortalPayNI);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Like GetPortalPayNIRow, but the DAL selects through SelectRowByPay using the pay foreign
        /// key vintFK instead of the primary key.
        /// </summary>
        public bool GetPortalPayNIRowByPay(int vintFK, ref IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnRtn = true;
            clsDALPortalPayNI objDALPortalPayNI = new clsDALPortalPayNI();
            try
            {
                blnRtn = objDALPortalPayNI.SelectRowByPay(vintFK, ref rdtPortalPayNI);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// Fills rdtPortalPayNI through the DAL's SelectRows, which is given no key or filter.
        /// </summary>
        public bool GetPortalPayNIRows(ref IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnRtn = true;
            clsDALPortalPayNI objDALPortalPayNI = new clsDALPortalPayNI();
            try
            {
                blnRtn = objDALPortalPayNI.SelectRows(ref rdtPortalPayNI);
                return blnRtn;
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }
        }

        /// <summary>
        /// SavePortalPayNI calls this after it has either loaded or created dr, and it saves only
        /// when this returns true; both rows are passed by ref, so dr is the same row that is later
        /// saved.
        /// </summary>
        public bool TransferPortalPayNIToPayNI(ref IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIRow rdrPayNIPortal, ref IXVENOR.Datasets.Standard.dstPayNI.tblPayNIRow rdrPayNI)
        {
            bool blnRtn = true;
            try
            {
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRtn = false;
                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Saves one portal row as a PayNI row in its own transaction and returns true only when
        /// clsPayNI.SaveRow succeeds and the commit is issued; messages from that save come back
        /// through rlsBLLMessage.
        /// </summary>
        public bool SavePortalPayNI(IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIRow vdrPortalPayNI, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;
            
            clsDALPayNI objDALPayNI = new clsDALPayNI();
            clsPayNI objPayNI = new clsPayNI();
            clsConnection objClsConnection = new clsConnection();
            IXVENOR.Datasets.Standard.dstPayNI.tblPayNIDataTable dtPayNI = new IXVENOR.Datasets.Standard.dstPayNI.tblPayNIDataTable();
            IXVENOR.Datasets.Standard.dstPayNI.tblPayNIRow dr;
            string strConn = "";
            // Declared outside the try so that both catch blocks can roll it back; it stays null
            // if the connection or transaction could not be opened, and the null checks then skip
            // the rollback.
            System.Data.SqlClient.SqlTransaction trn = null;
            int intRowCountChange = 0;            
            int lngPKPayNI = 0;

            try
            {
                #region Setup transaction
                // Opens a dedicated connection and transaction; the actual write goes through
                // objPayNI.SaveRow, which receives cnn and trn.
                objClsConnection.GetConnectionString(ref strConn);
                System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConn);
                System.Data.SqlClient.SqlCommand cmd = cnn.CreateCommand();
                cnn.Open();
                trn = cnn.BeginTransaction();
                cmd.Transaction = trn;
                #endregion

                #region Get data
                lngPKPayNI = vdrPortalPayNI.lngPKPayNI;
                // A positive key means the PayNI row already exists: lngPKPayNI = 57 loads row 57
                // into dtPayNI, while 0 or below builds a fresh row.
                if (lngPKPayNI > 0)
                {
                    objPayNI.GetPayNIRow(lngPKPayNI, ref dtPayNI);
                    // If the lookup leaves dtPayNI empty, Rows[0] throws, and the catch below
                    // rolls back and rethrows.
                    dr = (IXVENOR.Datasets.Standard.dstPayNI.tblPayNIRow)dtPayNI.Rows[0];
                    // claim row already exists so transfer in another full set of data
                    blnRtn = TransferPortalPayNIToPayNI(ref vdrPortalPayNI, ref dr);
                }
                else
                {
                    // NewRow gives a row with the table's schema that is not added to dtPayNI;
                    // defaults are set before the transfer, so anything the transfer writes takes
                    // precedence over them.
                    dr = (IXVENOR.Datasets.Standard.dstPayNI.tblPayNIRow)dtPayNI.NewRow();
                    this.SetDefaultsForNewPayNI(ref dr);
                    // claim row doesnt exists so transfer data setting some fields to defaults
                    blnRtn = TransferPortalPayNIToPayNI(ref vdrPortalPayNI, ref dr);
                }
                #endregion

                #region Save data
                // When the transfer returns false, nothing is saved, no commit is issued, and the
                // method returns false.
                if (blnRtn == true)
                {
                    // SaveRow works inside this method's transaction, and its result alone decides
                    // here between commit and rollback.
                    if (objPayNI.SaveRow(dr, ref intRowCountChange, ref rlsBLLMessage, ref cnn, ref trn))
                    {
                        trn.Commit();
                        blnRtn = true;
                    }
                    else
                    {
                        trn.Rollback();
                        blnRtn = false;
                    }
                }
                #endregion

                // Reached only when no exception occurred; both exception paths rethrow before
                // this point.
                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {    
                // The rollback runs before the rethrow so that a partial save is not left pending;
                // the caller then gets the exception rather than a false return.
                if (trn != null) trn.Rollback();
                blnRtn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
              
                if (trn != null) trn.Rollback();
                blnRtn = false;
                throw exc;
            }
            finally
            {
                
            }

            return blnRtn;
        }

        public bool SetDefaultsForNewPayNI(ref IXVENOR.Datasets.Standard.dstPayNI.tblPayNIRow rdrPayNI)
        {
            bool blnRtn = true;

            try
            {
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                throw SQLexc;
            }
            catch (Exception exc)
            {
                throw exc;
            }

            return blnRtn;
        }

        /// <summary>
        /// Returns the table itself rather than a flag: the table is created here and passed by ref
        /// to the DAL, and whatever it holds afterwards is returned.
        /// </summary>
        public IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable GetPortalPayNIRowsPendingUploadByPayWhereNotDoNothing(int vlngFKPay)
        {
            bool blnRtn = true;
            clsDALPortalPayNI objDALPortalPayNI = new clsDALPortalPayNI();
            IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable dt = new IXVENOR.Datasets.Extended.dstxPortalPayNI.vwPortalPayNIDataTable();
            try
            {
                blnRtn = objDALPortalPayNI.SelectRowsPendingUploadByPayWhereDoNothing(vlngFKPay, ref dt);
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnRtn = false;
                // A bare throw keeps the original stack trace of the exception.
                throw;
            }
            catch (Exception)
            {
                blnRtn = false;
                throw;
            }
            return dt;
        }
    }
}
