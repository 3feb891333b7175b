/*
 * Tracks employee pension fund records sent to a portal. It reads upload results, writes the
 * portal key and a sent status onto the matching local rows, and wraps saves and queries for the
 * data layer. Two result shapes are handled side by side: older results are found by local ID, and
 * those with no local row are parked in a temporary table; newer DTO results are found by global
 * ID, and those with no row are left alone. Failed results become critical messages appended to
 * the caller's list, which most methods take by ref and add to. SavePortalEmployeePensionFund
 * wraps a single-row save in a SQL transaction that it opens, commits or rolls back, and disposes.
 */
using System;
using System.Collections.Generic;
using VALRAVAN.Classes.WebAPI.Responses;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using VALRAVAN.Classes.WebAPI.DTOs.Response;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields, so each method builds its own business and data access objects and no state
    /// carries over between calls.
    /// </summary>
    public class clsPortalEmployeePensionFund : IPortalEmployeePensionFund
    {
        /// <summary>
        /// Walks the results in list order; a null list does nothing. A Failed result adds one
        /// critical message carrying that result's message text, and any other status goes on to
        /// the key update. The update's bool is discarded, so the caller learns of problems only
        /// through messages that UpdateRow or the temp-table save add.
        /// </summary>
        public void ProcessEmployeePensionFundResults(List<VALRAVAN.Classes.WebAPI.Responses.clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (VALRAVAN.Classes.WebAPI.Responses.clsResult objResult in lsResults)
                {
                    if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        lsBLLMessage.Add(new clsBLLMessage("Upload Error", "EmployeePensionFund", objResult.strMessage, clsEnum.enmMessageType.Critical));
                    }
                    else
                    {
                        UpdateEmployeePensionFundWPK(objResult, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Looks up the local row by intLocalID into a fresh table, then either stamps it as sent
        /// or hands the result to the temp-table store. The method returns false when the row is
        /// missing, even if the temp-table save works, so false here does not mean the result was
        /// lost.
        /// </summary>
        public bool UpdateEmployeePensionFundWPK(VALRAVAN.Classes.WebAPI.Responses.clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnSuccess = false;
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePensionFund = new IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePensionFund.NewRow();
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            clsTempWPKUpdate bllTempupdate = new clsTempWPKUpdate();

            // A true result means the lookup filled dtEmployeePensionFund, which
            // SetRecordAsSubmittedToPortal reads at index 0.
            if (bllEmployeePensionFund.GetEmployeePensionFundRow(objResult.intLocalID, ref dtEmployeePensionFund))
            {
                blnSuccess = SetRecordAsSubmittedToPortal(objResult, dtEmployeePensionFund, ref lsBLLMessage);
            }
            else
            {
                // The result is filed under the "EmployeePensionFund" name so it can be applied
                // later, once the local row exists.
                bllTempupdate.SaveToTempTableToProcessLater(objResult, "EmployeePensionFund", ref lsBLLMessage);
            }

            return blnSuccess;
        }

        /// <summary>
        /// Replaces the row made by NewRow with the first loaded row; the new row is never added to
        /// the table, so only the loaded row is changed and saved.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(clsResult objResult, IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePensionFund, ref List<clsBLLMessage> lsBLLMessage)
        {
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePensionFund.NewRow();
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            // Indexing row 0 throws on an empty table; the only caller reaches this after the
            // lookup returned true.
            drEmployeePensionFund = dtEmployeePensionFund[0];
            // The portal key is cast to int before it is stored in the row.
            drEmployeePensionFund.lngWPKEmployeePensionFund = (int)objResult.intWPK;
            // Stores the Sent member of PortalRowStatus as its int value, marking the row as
            // already submitted.
            drEmployeePensionFund.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;
            // UpdateRow writes the edited row and appends its own messages; its bool becomes this
            // method's result.
            return bllEmployeePensionFund.UpdateRow(drEmployeePensionFund, ref lsBLLMessage);
        }

        /// <summary>
        /// DTO overload: a Failed result may carry several messages, and each one becomes a
        /// separate critical message. If lsMessages is empty, the failure adds nothing to the list.
        /// </summary>
        public void ProcessEmployeePensionFundResults(List<SaveResultDto> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (SaveResultDto objResult in lsResults)
                {
                    if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        foreach (string strMessage in objResult.lsMessages)
                            lsBLLMessage.Add(new clsBLLMessage("Upload Error", "EmployeePensionFund", strMessage, clsEnum.enmMessageType.Critical));
                    }
                    else
                    {
                        UpdateEmployeePensionFundWPK(objResult, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Finds the local row by the DTO's strId using the global-ID lookup. A result with no
        /// matching row is not parked in the temp table, unlike the local-ID overload; the method
        /// just returns false and adds no message.
        /// </summary>
        public bool UpdateEmployeePensionFundWPK(SaveResultDto objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool blnSuccess = false;
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePensionFund = new IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePensionFund.NewRow();
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            clsTempWPKUpdate bllTempupdate = new clsTempWPKUpdate();

            if (bllEmployeePensionFund.GetEmployeePensionFundRowByGlobalId(objResult.strId, ref dtEmployeePensionFund))
            {
                blnSuccess = SetRecordAsSubmittedToPortal(objResult, dtEmployeePensionFund, ref lsBLLMessage);
            }

            return blnSuccess;
        }

        /// <summary>
        /// Same steps as the local-ID overload, except that the portal key is taken from lngWPK.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(SaveResultDto objResult, IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePension, ref List<clsBLLMessage> lsBLLMessage)
        {
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePension.NewRow();
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            drEmployeePensionFund = dtEmployeePension[0];
            // The cast to int wraps in the default unchecked context, so a key of 2147483648 would
            // be stored as -2147483648.
            drEmployeePensionFund.lngWPKEmployeePensionFund = (int)objResult.lngWPK;
            drEmployeePensionFund.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.PortalRowStatus.Sent;
            return bllEmployeePensionFund.UpdateRow(drEmployeePensionFund, ref lsBLLMessage);
        }


        /// <summary>
        /// Saves one portal view row into the standard table inside a transaction that this method
        /// owns. A key above zero selects an existing row, and zero or less builds a new one. Any
        /// exception rolls back the transaction and is rethrown, so callers see false only when
        /// SaveRow itself reports failure.
        /// </summary>
        public bool SavePortalEmployeePensionFund(IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            IXVENOR.clsDALEmployeePensionFund dalEmployeePensionFund = new IXVENOR.clsDALEmployeePensionFund();
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            clsConnection objConn = new clsConnection();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dataTable = new IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow drStandardEmployeePensionFund;
            string strConnectionString = "";

            System.Data.SqlClient.SqlTransaction objTrans = null;
            int intRowsUpdated = 0;
            int intPK = 0;
            System.Data.SqlClient.SqlConnection cnnSQL = null;
            try
            {
                // Fills strConnectionString by ref before the connection is built from it.
                objConn.GetConnectionString(ref strConnectionString);
                // Create the Connection
                cnnSQL = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmdSQL = cnnSQL.CreateCommand();
                // Open the connection
                cnnSQL.Open();
                    // The transaction starts before the row is read. SaveRow later receives cnnSQL
                    // and objTrans by ref, so the write joins this transaction.
                    objTrans = cnnSQL.BeginTransaction();
                // Enlist the updates in the transaction
                cmdSQL.Transaction = objTrans;

                // Check if we are updating or inserting a record - look for a PK
                if (vdrPortalEmployeePensionFund.lngPKEmployeePensionFund > 0)
                {
                    // We are Updating an existing row, so retrieve the table
                    intPK = vdrPortalEmployeePensionFund.lngPKEmployeePensionFund;
                    // This lookup is not given cnnSQL or objTrans, so it reads outside the
                    // transaction. Its bool is ignored: if no row has that key, Rows[0] throws,
                    // and the catch rolls back and rethrows.
                    bllEmployeePensionFund.GetEmployeePensionFundRow(intPK, ref dataTable);
                    // Get the current data row
                    drStandardEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dataTable.Rows[0];
                }
                else
                {
                    // We are inserting a new row, so create a new row for the EmployeePensionFund table
                    drStandardEmployeePensionFund = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dataTable.NewRow();
                    // SetDefaultsForNewEmployeePensionFund has an empty try body, so the new row
                    // keeps the column defaults of the typed table.
                    SetDefaultsForNewEmployeePensionFund(ref drStandardEmployeePensionFund);

                }

                // Save the EmployeePensionFund data
                if (blnSuccess)
                {
                    // The transaction commits only when SaveRow reports success; otherwise it
                    // rolls back and false is returned, with SaveRow's messages left in
                    // rlsBLLMessage.
                    if (bllEmployeePensionFund.SaveRow(drStandardEmployeePensionFund, ref intRowsUpdated, ref rlsBLLMessage, ref cnnSQL, ref objTrans))
                    {
                        objTrans.Commit();
                        blnSuccess = true;
                    }
                    else
                    {
                        objTrans.Rollback();
                        blnSuccess = false;
                    }
                }

                // The connection is closed only on the normal path; the finally block disposes it
                // on every path, including exceptions.
                cnnSQL.Close();
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                // objTrans is null if the failure came before BeginTransaction, for example when
                // Open fails, so there is nothing to roll back.
                if (objTrans != null)
                    objTrans.Rollback();
                blnSuccess = false;
                throw Ex;
            }
            catch (Exception ex)
            {
                if (objTrans != null)
                    objTrans.Rollback();
                blnSuccess = false;
                throw ex;
            }
            // All done 
            finally
            {
                if (cnnSQL != null)
                    cnnSQL.Dispose();
            }
            return blnSuccess;
        }

        /// <summary>
        /// Returns true in all cases, and the row passed by ref comes back unchanged because the
        /// try block does nothing.
        /// </summary>
        public bool SetDefaultsForNewEmployeePensionFund(ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow rdrEmployeePensionFund)
        {
            bool blnSuccess = true;

            try
            {
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                throw Ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnSuccess;
        }


        /// <summary>
        /// Marks a row as sent using its local key and a portal key given as Int64. The key is cast
        /// to int, so values above 2147483647 wrap negative. The status is written as the literal 1
        /// and saved through SaveRow without a transaction. A missing row returns false and adds no
        /// message.
        /// </summary>
        public bool SetPortalEmployeePensionFundAsSubmitted(int vlngPK, Int64 vlngWPK, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsEmployeePensionFund bllEmployeePensionFund = new clsEmployeePensionFund();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable dt = new IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow dr;
            int rowsAffected = 0;

            try
            {
                // A true result means dt holds the row, so Rows[0] is safe.
                if (bllEmployeePensionFund.GetEmployeePensionFundRow(vlngPK, ref dt))
                {
                    dr = (IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow)dt.Rows[0];
                    dr.lngWPKEmployeePensionFund = (int)vlngWPK;
                    dr.lngenmPortalRowStatus = 1;
                    blnSuccess = bllEmployeePensionFund.SaveRow(dr, ref rowsAffected, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (Exception Ex)
            {
                throw Ex;
            }

            return blnSuccess;
        }


        /// <summary>
        /// Fills the caller's table with rows that have the given portal status and returns the
        /// data layer's found flag. Exceptions leave through a bare throw, so they reach the caller
        /// with their original stack.
        /// </summary>
        public bool GetPortalEmployeePensionFundRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus,
                                                     ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsPendingUpload(enmPortalRowStatus, ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }


        /// <summary>
        /// Same as the status query, but passes through to the data layer's variant for rows whose
        /// parent record has been sent.
        /// </summary>
        public bool GetPortalEmployeePensionFundRowsPendingUploadWhereParentSent(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus,
                                                     ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsPendingUploadWhereParentSent(enmPortalRowStatus, ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }


        /// <summary>
        /// Status query narrowed to one employee key; the table is filled by ref and the found flag
        /// is returned.
        /// </summary>
        public bool GetPortalEmployeePensionFundRowsPendingUploadByEmployee(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus,
                                                    int vlngFKEmployee,
                                                    ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsPendingUploadByEmployee(enmPortalRowStatus,
                                                                          vlngFKEmployee,
                                                                          ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }

        /// <summary>
        /// Returns every row for one employee, whatever its portal status.
        /// </summary>
        public bool GetPortalEmployeePensionFundRowsByEmployee(int vlngFKEmployee,
                                                    ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsByEmployee(vlngFKEmployee,
                                                                          ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }




        /// <summary>
        /// Status query narrowed to one company key; exceptions propagate through a bare throw like
        /// the other queries.
        /// </summary>
        public bool GetPortalEmployeePensionFundRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus,
                                                    int vlngFKCompany,
                                                    ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsPendingUploadByCompany(enmPortalRowStatus,
                                                                          vlngFKCompany,
                                                                          ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }

        /// <summary>
        /// Builds and returns its own table instead of filling one by ref. The data layer's found
        /// flag is dropped, so callers can only spot a miss by the returned table having no rows.
        /// </summary>
        public IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable GetPortalEmployeePensionFundRowsPendingUploadByEmployeeWhereNotDoNothing( int vlngFKEmployee)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable dtblPortalEmployeePensionFund = new IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRowsPendingUploadByEmployeeWhereDoNothing(vlngFKEmployee,
                                                                          ref dtblPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw;
            }
            return dtblPortalEmployeePensionFund;
        }


        /// <summary>
        /// Fills the caller's table with the view row for one key and returns whether it was found;
        /// exceptions are rethrown to the caller.
        /// </summary>
        public bool GetPortalEmployeePensionFundRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRow(vintPK, ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw Ex;
            }
            return blnFound;
        }

        /// <summary>
        /// Loads every view row into the caller's table with no filter and returns the data layer's
        /// found flag.
        /// </summary>
        public bool GetPortalEmployeePensionFundRows(ref IXVENOR.Datasets.Extended.dstxPortalEmployeePensionFund.vwPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool blnFound = true;
            IXVENOR.clsDALPortalEmployeePensionFund dalPortalEmployeePensionFund = new IXVENOR.clsDALPortalEmployeePensionFund();
            try
            {
                blnFound = dalPortalEmployeePensionFund.SelectRows(ref rdtPortalEmployeePensionFund);
            }
            catch (System.Data.SqlClient.SqlException Ex)
            {
                blnFound = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                blnFound = false;
                throw Ex;
            }
            return blnFound;
        }

    }
}
