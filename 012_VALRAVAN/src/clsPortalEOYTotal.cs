/*
 * Connects a portal view of end-of-year totals (vwPortalEOYTotal) with the local EOY total table
 * (tblEOYTotal). Read methods pass a status, company key or primary key to clsDALPortalEOYTotal,
 * which fills a table the caller supplies by reference. Upload results come back from the portal
 * as clsResult or SaveResultDto lists: failed entries become Critical messages, and the others
 * have their portal key and row status written onto the matching local row. SavePortalEOYTotal
 * goes the other way, copying a portal row into a new or existing local row inside one SQL
 * transaction. No method keeps state between calls, because each creates its own DAL and business
 * objects.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using GalneRen.Portal;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using VALRAVAN.Classes.WebAPI.Responses;
using VALRAVAN.Classes.WebAPI.DTOs.Response;

namespace VALRAVAN
{
    public class clsPortalEOYTotal : IPortalEOYTotal
    {
        /// <summary>
        /// Fills the caller's table with the portal view row for vintPK through the DAL's SelectRow
        /// and returns that call's flag; exceptions from the DAL are rethrown, so false comes back
        /// only when SelectRow itself reports it.
        /// </summary>
        public bool GetPortalEOYTotalRow(Int32 vintPK, ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                blnReturn = objDAL.SelectRow(vintPK, ref rdtPortalEOYTotal);

            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Select Portal EOY Total Records
        /// </summary>
        /// <param name="rdtPortalEOYTotal">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalRows(ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // The DAL fills the caller's table in place, so the rows stay available after the
                // call; the returned flag is the DAL's own result.
                blnReturn = objDAL.SelectRows(ref rdtPortalEOYTotal);
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Handles the results one at a time in list order, and a null list does nothing. A failed
        /// result adds one Critical message built from its strMessage. Any other status goes to
        /// UpdateEOYTotalWPK. That call's return value is not checked here, so an update that fails
        /// leaves a trace only through whatever messages UpdateRow adds to the shared list.
        /// </summary>
        public void ProcessEOYTotalResults(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (clsResult item in lsResults)
                {
                    if (item.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        #region Add error message
                        lsBLLMessage.Add(new clsBLLMessage("Upload Error",
                            "EOYTotal",
                            item.strMessage,
                            clsEnum.enmMessageType.Critical)
                            );
                        #endregion
                    }
                    else
                    {
                        UpdateEOYTotalWPK(item, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Finds the local EOY total row by the result's intLocalID. When the row is found, the
        /// portal key is written back through SetRecordAsSubmittedToPortal. When it is not found,
        /// the result is stored under the name "EOYTotal" through clsTempWPKUpdate and the method
        /// returns false.
        /// </summary>
        public bool UpdateEOYTotalWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow pdrEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            clsTempWPKUpdate objTempWPKUpdate = new clsTempWPKUpdate();

            if (objEOYTotal.GetEOYTotalRow(objResult.intLocalID, ref dtEOYTotal))
            {
                blnReturn = SetRecordAsSubmittedToPortal(objResult, dtEOYTotal, ref lsBLLMessage);
            }
            else
            {
                // This path returns false even though the result has been kept for later
                // processing, so a false from this overload does not mean the result was dropped.
                objTempWPKUpdate.SaveToTempTableToProcessLater(objResult, "EOYTotal", ref lsBLLMessage);
            }
            return blnReturn;
        }

        /// <summary>
        /// Works on the first row of the table that the caller's lookup filled, so that table must
        /// hold at least one row; the indexer throws IndexOutOfRangeException when it is empty.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(clsResult objResult, dstEOYTotal.tblEOYTotalDataTable dtEOYTotal, ref List<clsBLLMessage> lsBLLMessage)
        {
            dstEOYTotal.tblEOYTotalRow pdrEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
            clsEOYTotal objEOYTotal = new clsEOYTotal();

            pdrEOYTotal = dtEOYTotal[0];
            // The portal key from intWPK is cast to int and stored, and the row status becomes 1.
            // UpdateRow then saves the row, adds any messages to the caller's list, and its flag
            // becomes the return value.
            pdrEOYTotal.lngWPKEOYTotal = (int)objResult.intWPK;
            pdrEOYTotal.lngenmPortalRowStatus = 1;
            return objEOYTotal.UpdateRow(pdrEOYTotal, ref lsBLLMessage);
        }

        /// <summary>
        /// Follows the same flow as the clsResult overload, except that a failed DTO carries a list
        /// of messages. Each entry in lsMessages becomes its own Critical message. A failed result
        /// with an empty list adds nothing, and a null lsMessages throws NullReferenceException in
        /// the foreach.
        /// </summary>
        public void ProcessEOYTotalResults(List<SaveResultDto> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (SaveResultDto item in lsResults)
                {
                    if (item.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        foreach (string str in item.lsMessages)
                            lsBLLMessage.Add(new clsBLLMessage("Upload Error",
                            "EOYTotal",
                            str,
                            clsEnum.enmMessageType.Critical)
                            );
                    }
                    else
                    {
                        UpdateEOYTotalWPK(item, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Matches the local row by the DTO's string id through GetEOYTotalRowByGlobalId instead of
        /// a local key. This overload has no temp-table branch, so an id with no match returns
        /// false and nothing is recorded for it.
        /// </summary>
        public bool UpdateEOYTotalWPK(SaveResultDto objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnReturn = false;

            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow pdrEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            clsTempWPKUpdate objTempWPKUpdate = new clsTempWPKUpdate();

            if (objEOYTotal.GetEOYTotalRowByGlobalId(objResult.strId, ref dtEOYTotal))
            {
                blnReturn = SetRecordAsSubmittedToPortal(objResult, dtEOYTotal, ref lsBLLMessage);
            }
            return blnReturn;
        }

        /// <summary>
        /// Does the same as the clsResult version, except that the portal key comes from lngWPK and
        /// is cast to int before it is stored.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(SaveResultDto objResult, dstEOYTotal.tblEOYTotalDataTable dtEOYTotal, ref List<clsBLLMessage> lsBLLMessage)
        {
            dstEOYTotal.tblEOYTotalRow pdrEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
            clsEOYTotal objEOYTotal = new clsEOYTotal();

            pdrEOYTotal = dtEOYTotal[0];
            pdrEOYTotal.lngWPKEOYTotal = (int)objResult.lngWPK;
            pdrEOYTotal.lngenmPortalRowStatus = 1;
            return objEOYTotal.UpdateRow(pdrEOYTotal, ref lsBLLMessage);
        }

        /// <summary>
        /// Select Portal EOY Total Records ready to Upload
        /// </summary>
        /// <param name="rdtEOYTotal">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalRowsPendingUpload(
            GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus
            , ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // The DAL selects rows by status; this wrapper passes enmPortalRowStatus through
                // unchanged. The bare throw rethrows the exception with its original stack trace.
                blnReturn = objDAL.SelectRowsPendingUpload(enmPortalRowStatus, ref rdtEOYTotal);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return blnReturn;
        }

        /// <summary>
        /// Select Portal EOY Total Records ready to Upload where the parent has been sent
        /// </summary>
        /// <param name="rdtEOYTotal">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalRowsPendingUploadWhereParentSent(
            GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus
            , ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // Passes the status unchanged to SelectRowsPendingUploadWhereParentSent; the
                // condition on parent rows is applied inside the DAL, not here.
                blnReturn = objDAL.SelectRowsPendingUploadWhereParentSent(enmPortalRowStatus, ref rdtEOYTotal);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return blnReturn;
        }

        /// <summary>
        /// Select Portal EOY Total Records ready to Upload by company
        /// </summary>
        /// <param name="rdtEOYTotal">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalRowsPendingUploadByCompany(
            GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus
            , Int32 vlngFKCompany
            , ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // Passes both the status and the local company key to the DAL, which fills the
                // caller's table. The bare throw keeps the original stack trace.
                blnReturn = objDAL.SelectRowsPendingUploadByCompany(enmPortalRowStatus, vlngFKCompany, ref rdtEOYTotal);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return blnReturn;
        }

        /// <summary>
        /// Copies portal values onto a local row. Only lngFKCompany is copied, and a null portal
        /// company becomes 0. The column is checked with IsNull by name because a typed-dataset
        /// property getter throws StrongTypingException when the column holds DBNull.
        /// </summary>
        public bool TransferPortalEOYTotalToEOYTotal(
            ref dstxPortalEOYTotal.vwPortalEOYTotalRow rdrEOYTotalPortal
            , ref dstEOYTotal.tblEOYTotalRow rdrEOYTotal)
        {
            bool blnReturn = true;

            try
            {
                //Foreign key fields on main table
                if (rdrEOYTotalPortal.IsNull("lngFKCompany"))
                {
                    rdrEOYTotal.lngFKCompany = 0;
                }
                else
                {
                    rdrEOYTotal.lngFKCompany = rdrEOYTotalPortal.lngFKCompany;
                };
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Saves one portal row into the local table inside a single transaction. A positive
        /// lngPKEOYTotal updates that existing row, and 0 or a negative key builds a new row. The
        /// row is saved on the shared connection and transaction, then committed when SaveRow
        /// succeeds or rolled back when it fails.
        /// </summary>
        public bool SavePortalEOYTotal(
            dstxPortalEOYTotal.vwPortalEOYTotalRow vdrPortalEOYTotal
            , ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            //Insert into EOYTotal
            clsDALEOYTotal objDALEOYTotal = new clsDALEOYTotal();
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            clsConnection objConnection = new clsConnection();
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow drwEOYTotal;
            string strConnection = "";
            SqlTransaction objTransaction = null;
            SqlConnection objConn = null;
            Int32 intRowsEffected = 0;
            Int32 intEOYTotalPK = 0;

            try
            {
                // The connection string is filled by reference. The connection has to be open
                // before BeginTransaction, which is why Open comes before it.
                objConnection.GetConnectionString(ref strConnection);
                objConn = new SqlConnection(strConnection);
                SqlCommand objCmd = objConn.CreateCommand();

                objConn.Open();

                // SaveRow receives this connection and transaction by reference, so its writes
                // belong to the same unit that is committed or rolled back below.
                objTransaction = objConn.BeginTransaction();
                objCmd.Transaction = objTransaction;

                if (vdrPortalEOYTotal.lngPKEOYTotal > 0)
                {
                    //update
                    intEOYTotalPK = vdrPortalEOYTotal.lngPKEOYTotal;

                    //Get the row to update
                    objEOYTotal.GetEOYTotalRow(intEOYTotalPK, ref dtEOYTotal);
                    // The lookup's return value is not checked. If no row exists for the key,
                    // dtEOYTotal[0] throws, and the catch rolls back and rethrows.
                    drwEOYTotal = dtEOYTotal[0] as dstEOYTotal.tblEOYTotalRow;

                    // Refuses the update when the local row already holds a positive portal key
                    // that differs from the incoming one. For example, a local key of 15 against
                    // an incoming 20 fails with a Critical message, while a local key of 0 accepts
                    // any incoming key. On this path neither Commit nor Rollback is called;
                    // closing the connection ends the open transaction without committing it.
                    if (drwEOYTotal.lngWPKEOYTotal != vdrPortalEOYTotal.lngWPKEOYTotal && drwEOYTotal.lngWPKEOYTotal > 0)
                    {
                        rlsBLLMessage.Add(new clsBLLMessage("Error: The Portal EOYTotal Keys do not match. ", clsEnum.enmMessageType.Critical));
                        blnReturn = false;
                    }
                    else
                    {
                        blnReturn = TransferPortalEOYTotalToEOYTotal(ref vdrPortalEOYTotal, ref drwEOYTotal);
                    }
                }
                else
                {
                    //new
                    drwEOYTotal = dtEOYTotal.NewRow() as dstEOYTotal.tblEOYTotalRow;
                    // Defaults are applied first and portal values copied on top of them. NewRow
                    // does not add the row to dtEOYTotal, so SaveRow receives a detached row.
                    SetDefaultsForNewEOYTotal(ref drwEOYTotal);
                    blnReturn = TransferPortalEOYTotalToEOYTotal(ref vdrPortalEOYTotal, ref drwEOYTotal);
                }

                if (blnReturn == true)
                {
                    // Only SaveRow's boolean decides between commit and rollback. Its messages go
                    // straight to the caller's list.
                    if (objEOYTotal.SaveRow(drwEOYTotal, ref intRowsEffected, ref rlsBLLMessage, ref objConn, ref objTransaction))
                    {
                        objTransaction.Commit();
                        blnReturn = true;
                    }
                    else
                    {
                        objTransaction.Rollback();
                        blnReturn = false;
                    }
                }
                // Close is reached only when no exception occurred; the finally block disposes the
                // connection on every path, including rethrown errors.
                objConn.Close();
            }
            catch (SqlException ex)
            {
                // Rollback runs only if the transaction was started. A failure while getting the
                // connection string or opening the connection rethrows without rolling back.
                if (objTransaction != null) objTransaction.Rollback();
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                if (objTransaction != null) objTransaction.Rollback();
                blnReturn = false;
                throw ex;
            }
            finally
            {
                if (objConn != null)
                    objConn.Dispose();
            }
            return blnReturn;
        }

        /// <summary>
        /// Sets the default values for a new EOY total row.
        /// </summary>
        /// <param name="rdrEOYTotal">EOY total</param>
        /// <returns></returns>
        public bool SetDefaultsForNewEOYTotal(ref dstEOYTotal.tblEOYTotalRow rdrEOYTotal)
        {
            // The try block sets no fields, so the row keeps the defaults from the table's column
            // definitions and the method returns true.
            bool blnReturn = true;

            try
            {
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Sets the portal key and uploaded status on the EOY total row
        /// </summary>
        /// <param name="vlngPK">Primary Key</param>
        /// <param name="vlngWPK">Portal Key</param>
        /// <returns></returns>
        public bool SetPortalEOYTotalAsSubmitted(
            Int32 vlngPK
            , long vlngWPK
            , ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow drwEOYTotal;

            try
            {
                // Returns false without saving when no EOY total row has this key.
                if (objEOYTotal.GetEOYTotalRow(vlngPK, ref dtEOYTotal))
                {
                    drwEOYTotal = dtEOYTotal[0] as dstEOYTotal.tblEOYTotalRow;
                    // vlngWPK arrives as a long and is cast to int to fit the row. Status 1
                    // matches the value SetRecordAsSubmittedToPortal writes, so both paths mark
                    // submitted rows the same way.
                    drwEOYTotal.lngWPKEOYTotal = (int)vlngWPK;
                    drwEOYTotal.lngenmPortalRowStatus = 1;
                    // UpdateRow's flag becomes the return value, and any messages it produces go
                    // to the caller's list.
                    blnReturn = objEOYTotal.UpdateRow(drwEOYTotal, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (Exception ex)
            {
                throw (ex);
            }
            return blnReturn;
        }
        
        /// <summary>
        /// Select Portal EOY Total Records ready to Upload. by portal company
        /// </summary>
        /// <param name="rdtPortalEOYTotals">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalsRowsPendingUploadByWFKCompany(
        GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus
            , long vlngWFKCompany
            , ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtPortalEOYTotals)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // Filters by the portal-side company key, a long, instead of the local Int32
                // company key that GetPortalEOYTotalRowsPendingUploadByCompany uses.
                blnReturn = objDAL.SelectRowsPendingUploadByWFKPortalCompany(enmPortalRowStatus, vlngWFKCompany, ref rdtPortalEOYTotals);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return blnReturn;
        }

        /// <summary>
        /// Select Portal EOY Total Records by company
        /// </summary>
        /// <param name="rdtEOYTotal">portal EOY totals</param>
        /// <returns></returns>
        public bool GetPortalEOYTotalRowsByCompany(int vlngFKCompany
            , ref dstxPortalEOYTotal.vwPortalEOYTotalDataTable rdtEOYTotal)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            try
            {
                // No status is passed here, unlike the pending-upload reads. Only the company key
                // goes to the DAL, which fills the caller's table.
                blnReturn = objDAL.SelectRowsByCompany(vlngFKCompany, ref rdtEOYTotal);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            return blnReturn;
        }

        /// <summary>
        /// Select Portal Records ready to Upload where DoNothing = false
        /// </summary>
        /// <param name="vlngFKCompany">company</param>
        public dstxPortalEOYTotal.vwPortalEOYTotalDataTable GetPortalEOYTotalRowsPendingUploadByCompanyWhereNotDoNothing(
            int vlngFKCompany)
        {
            bool blnReturn = true;

            clsDALPortalEOYTotal objDAL = new clsDALPortalEOYTotal();

            dstxPortalEOYTotal.vwPortalEOYTotalDataTable dtEOYTotal = new dstxPortalEOYTotal.vwPortalEOYTotalDataTable();

            try
            {
                // The DAL fills the local table created above, and the DAL's flag stays in
                // blnReturn.
                blnReturn = objDAL.SelectRowsPendingUploadByCompanyWhereDoNothing(vlngFKCompany, ref dtEOYTotal);
            }
            catch (SqlException)
            {
                blnReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnReturn = false;
                throw;
            }
            // Returns the table itself instead of a success flag, so callers learn whether
            // anything matched from its row count; exceptions are still rethrown with their
            // original stack trace.
            return dtEOYTotal;
        }
    }
}
