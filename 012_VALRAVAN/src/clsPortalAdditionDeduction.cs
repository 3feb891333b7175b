/*
 * Business-layer operations that move addition/deduction records between the local table and a
 * portal view, and record portal upload results back on the local rows. Read methods create a
 * portal data-access object per call, fill the caller's table by ref, and rethrow any exception.
 * Upload results are handled one by one: failed results become Critical messages, and the others
 * lead to a lookup of the local row, which is then stamped with the portal key and status 1 and
 * saved through UpdateRow. SavePortalAdditionDeduction loads or creates a local row, copies the
 * portal columns onto it with TransferPortalAdditionDeductionToAdditionDeduction, and saves it
 * inside one SQL transaction. The class holds no fields, so each method builds its own helper
 * objects and calls can come in any order.
 */
using IXVENOR.Datasets.Standard;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace VALRAVAN
{
    public class clsPortalAdditionDeduction : IPortalAdditionDeduction
    {
        #region Public Methods

        /// <summary>
        /// Fills the caller's portal view table with the row for vintPK through a new data-access
        /// object and returns whatever SelectRow reports. Because both catch blocks rethrow, the
        /// false they assign never reaches the caller; a failure arrives only as an exception.
        /// </summary>
        public bool GetPortalAdditionDeductionRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool blnRtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                blnRtn = objDAL.SelectRow(vintPK, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                blnRtn = false;
                throw sqlExp;
            }
            catch (Exception exp)
            {
                blnRtn = false;
                throw exp;
            }
            return blnRtn;
        }

        /// <summary>
        /// Same pattern as the single-row read, but asks the data-access object for all portal rows
        /// into the caller's table.
        /// </summary>
        public bool GetPortalAdditionDeductionRows(ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool blnRtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                blnRtn = objDAL.SelectRows(ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                blnRtn = false;
                throw sqlExp;
            }
            catch (Exception exp)
            {
                blnRtn = false;
                throw exp;
            }
            return blnRtn;
        }

        /// <summary>
        /// Handles results of the clsResult kind. A null list does nothing. A Failed result adds
        /// one Critical "Upload Error" message with its strMessage. A result with any other status
        /// goes to UpdateAdditionDeductionWPK, and that method's bool is ignored here. lsBLLMessage
        /// must be non-null whenever a result has failed, since Add is called on it.
        /// </summary>
        public void ProcessAdditionDeductionResults(List<Classes.WebAPI.Responses.clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (var objResult in lsResults)
                {
                    if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        lsBLLMessage.Add(new clsBLLMessage("Upload Error", "AdditionDeduction", objResult.strMessage, clsEnum.enmMessageType.Critical));
                    }
                    else
                    {
                        UpdateAdditionDeductionWPK(objResult, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Finds the local row by the result's intLocalID. If the row is found, it is stamped as
        /// submitted and the save result is returned. If not, the result is parked in the temp
        /// table under the "AdditionDeduction" tag for later processing, and the method returns
        /// false whatever that save did. For example, a result with intLocalID 42 and no local row
        /// 42 gives false plus a temp-table entry.
        /// </summary>
        public bool UpdateAdditionDeductionWPK(Classes.WebAPI.Responses.clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool rtn = false;
            dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction = new dstAdditionDeduction.tblAdditionDeductionDataTable();
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();
            clsTempWPKUpdate objTempWPKUpdate = new clsTempWPKUpdate();

            // The lookup fills dtAdditionDeduction by ref, and SetRecordAsSubmittedToPortal then
            // reads that filled table.
            if (objAdditionDeduction.GetAdditionDeductionRow(objResult.intLocalID, ref dtAdditionDeduction))
            {
                //We have found the record in QPayroll, update now
                rtn = SetRecordAsSubmittedToPortal(objResult, dtAdditionDeduction, ref lsBLLMessage);
            }
            else
            {
                //We have not found the record in QPayroll, save to temp table to process later
                objTempWPKUpdate.SaveToTempTableToProcessLater(objResult, "AdditionDeduction", ref lsBLLMessage);
            }
            return rtn;
        }

        /// <summary>
        /// Takes the first row of the table filled by the caller's lookup, so that table must hold
        /// at least one row or indexing throws. It writes the portal key and status 1 ("Sent") and
        /// persists the change through UpdateRow, whose result is returned.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(Classes.WebAPI.Responses.clsResult objResult, dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction, ref List<clsBLLMessage> lsBLLMessage)
        {
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();

            // Points at the row already inside the filled table, replacing the detached row made
            // above, so the edits land on the fetched record that UpdateRow receives.
            drAdditionDeduction = dtAdditionDeduction[0];
            // Narrows the result's WPK to int before storing it in the local key column.
            drAdditionDeduction.lngWPKAdditionDeduction = (int)objResult.intWPK;
            drAdditionDeduction.lngenmPortalRowStatus = 1;//Set as Sent

            return objAdditionDeduction.UpdateRow(drAdditionDeduction, ref lsBLLMessage);
        }

        /// <summary>
        /// Handles results of the SaveResultDto kind. A failed result can carry several texts, and
        /// each entry in lsMessages becomes its own Critical message, so lsMessages must be
        /// non-null on failed results. Results with any other status are passed on, and their bool
        /// is ignored.
        /// </summary>
        public void ProcessAdditionDeductionResults(List<Classes.WebAPI.DTOs.Response.SaveResultDto> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if (lsResults != null)
            {
                foreach (var objResult in lsResults)
                {
                    if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                    {
                        foreach (var item in objResult.lsMessages)
                        {
                            lsBLLMessage.Add(new clsBLLMessage("Upload Error", "AdditionDeduction", item, clsEnum.enmMessageType.Critical));
                        }
                    }
                    else
                    {
                        UpdateAdditionDeductionWPK(objResult, ref lsBLLMessage);
                    }
                }
            }
        }

        /// <summary>
        /// Finds the local row by the result's string strId rather than a local integer id. If no
        /// row matches, nothing is written, nothing is queued for later, and false is returned.
        /// </summary>
        public bool UpdateAdditionDeductionWPK(Classes.WebAPI.DTOs.Response.SaveResultDto objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            bool rtn = false;
            dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction = new dstAdditionDeduction.tblAdditionDeductionDataTable();
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();
            clsTempWPKUpdate objTempWPKUpdate = new clsTempWPKUpdate();

            // Only when the lookup reports success is the fetched row stamped; otherwise rtn keeps
            // its initial false.
            if (objAdditionDeduction.GetAdditionDeductionRowByGlobalId(objResult.strId, ref dtAdditionDeduction))
            {
                //We have found the record in QPayroll, update now
                rtn = SetRecordAsSubmittedToPortal(objResult, dtAdditionDeduction, ref lsBLLMessage);
            }
            return rtn;
        }

        /// <summary>
        /// Works like the clsResult version, but reads the key from lngWPK; the first row of the
        /// filled table is edited in place and saved through UpdateRow.
        /// </summary>
        private bool SetRecordAsSubmittedToPortal(Classes.WebAPI.DTOs.Response.SaveResultDto objResult, dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction, ref List<clsBLLMessage> lsBLLMessage)
        {
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();

            drAdditionDeduction = dtAdditionDeduction[0];

            // The cast narrows lngWPK to int for the local key column.
            drAdditionDeduction.lngWPKAdditionDeduction = (int)objResult.lngWPK;
            drAdditionDeduction.lngenmPortalRowStatus = 1;//Set as Sent

            return objAdditionDeduction.UpdateRow(drAdditionDeduction, ref lsBLLMessage);
        }

        /// <summary>
        /// Each target column gets the portal value, or a fixed default (0, "" or false) when the
        /// portal value is null. The method returns true unless an exception is thrown, and exceptions are
        /// rethrown, so false is never returned.
        /// </summary>
        public bool TransferPortalAdditionDeductionToAdditionDeduction(ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow rdrAdditionDeductionPortal, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction)
        {
            // Columns not listed below, such as lngPKAdditionDeduction and lngenmPortalRowStatus,
            // are never touched, so an existing local row keeps its own key and portal status
            // through a transfer.
            bool blnRtn = true;
            try
            {
                // IsNull looks the column up by name, so the portal row must contain every column
                // named below; a missing column name throws and is rethrown. A null company maps
                // to 0, for example.
                if (rdrAdditionDeductionPortal.IsNull("lngFKCompany")) { rdrAdditionDeduction.lngFKCompany = 0; } else { rdrAdditionDeduction.lngFKCompany = rdrAdditionDeductionPortal.lngFKCompany; }
                if (rdrAdditionDeductionPortal.IsNull("strDescription")) { rdrAdditionDeduction.strDescription = ""; } else { rdrAdditionDeduction.strDescription = rdrAdditionDeductionPortal.strDescription; }
                if (rdrAdditionDeductionPortal.IsNull("strShortDesc")) { rdrAdditionDeduction.strShortDesc = ""; } else { rdrAdditionDeduction.strShortDesc = rdrAdditionDeductionPortal.strShortDesc; }
                if (rdrAdditionDeductionPortal.IsNull("blnAddition")) { rdrAdditionDeduction.blnAddition = false; } else { rdrAdditionDeduction.blnAddition = rdrAdditionDeductionPortal.blnAddition; }
                if (rdrAdditionDeductionPortal.IsNull("blnTax")) { rdrAdditionDeduction.blnTax = false; } else { rdrAdditionDeduction.blnTax = rdrAdditionDeductionPortal.blnTax; }
                if (rdrAdditionDeductionPortal.IsNull("blnNIC")) { rdrAdditionDeduction.blnNIC = false; } else { rdrAdditionDeduction.blnNIC = rdrAdditionDeductionPortal.blnNIC; }
                if (rdrAdditionDeductionPortal.IsNull("blnPension")) { rdrAdditionDeduction.blnPension = false; } else { rdrAdditionDeduction.blnPension = rdrAdditionDeductionPortal.blnPension; }
                if (rdrAdditionDeductionPortal.IsNull("blnHoliday")) { rdrAdditionDeduction.blnHoliday = false; } else { rdrAdditionDeduction.blnHoliday = rdrAdditionDeductionPortal.blnHoliday; }
                if (rdrAdditionDeductionPortal.IsNull("blnGrossUp")) { rdrAdditionDeduction.blnGrossUp = false; } else { rdrAdditionDeduction.blnGrossUp = rdrAdditionDeductionPortal.blnGrossUp; }
                // The portal holds decimals while the local row holds doubles. For example, 1.25m
                // converts to exactly 1.25, while a decimal with more significant digits than a
                // double can carry is rounded.
                if (rdrAdditionDeductionPortal.IsNull("decMultiplier")) { rdrAdditionDeduction.dblMultiplier = 0; } else { rdrAdditionDeduction.dblMultiplier = Convert.ToDouble(rdrAdditionDeductionPortal.decMultiplier); }
                // Same decimal-to-double conversion as the multiplier, with null mapping to 0.
                if (rdrAdditionDeductionPortal.IsNull("decOptionalRate")) { rdrAdditionDeduction.dblOptionalRate = 0; } else { rdrAdditionDeduction.dblOptionalRate = Convert.ToDouble(rdrAdditionDeductionPortal.decOptionalRate); }
                if (rdrAdditionDeductionPortal.IsNull("blnReducingBalance")) { rdrAdditionDeduction.blnReducingBalance = false; } else { rdrAdditionDeduction.blnReducingBalance = rdrAdditionDeductionPortal.blnReducingBalance; }
                if (rdrAdditionDeductionPortal.IsNull("blnCarryForwardDeficit")) { rdrAdditionDeduction.blnCarryForwardDeficit = false; } else { rdrAdditionDeduction.blnCarryForwardDeficit = rdrAdditionDeductionPortal.blnCarryForwardDeficit; }
                if (rdrAdditionDeductionPortal.IsNull("lngPayslipPriority")) { rdrAdditionDeduction.lngPayslipPriority = 0; } else { rdrAdditionDeduction.lngPayslipPriority = rdrAdditionDeductionPortal.lngPayslipPriority; }
                if (rdrAdditionDeductionPortal.IsNull("blnBACSDeduction")) { rdrAdditionDeduction.blnBACSDeduction = false; } else { rdrAdditionDeduction.blnBACSDeduction = rdrAdditionDeductionPortal.blnBACSDeduction; }
                if (rdrAdditionDeductionPortal.IsNull("blnHolidayCredits")) { rdrAdditionDeduction.blnHolidayCredits = false; } else { rdrAdditionDeduction.blnHolidayCredits = rdrAdditionDeductionPortal.blnHolidayCredits; }
                if (rdrAdditionDeductionPortal.IsNull("blnHolidayPay")) { rdrAdditionDeduction.blnHolidayPay = false; } else { rdrAdditionDeduction.blnHolidayPay = rdrAdditionDeductionPortal.blnHolidayPay; }
                if (rdrAdditionDeductionPortal.IsNull("blnCISDedn")) { rdrAdditionDeduction.blnCISDedn = false; } else { rdrAdditionDeduction.blnCISDedn = rdrAdditionDeductionPortal.blnCISDedn; }
                if (rdrAdditionDeductionPortal.IsNull("blnUmbrellaExp")) { rdrAdditionDeduction.blnUmbrellaExp = false; } else { rdrAdditionDeduction.blnUmbrellaExp = rdrAdditionDeductionPortal.blnUmbrellaExp; }
                if (rdrAdditionDeductionPortal.IsNull("blnVar")) { rdrAdditionDeduction.blnVar = false; } else { rdrAdditionDeduction.blnVar = rdrAdditionDeductionPortal.blnVar; }
                if (rdrAdditionDeductionPortal.IsNull("blnAttachableEarnings")) { rdrAdditionDeduction.blnAttachableEarnings = false; } else { rdrAdditionDeduction.blnAttachableEarnings = rdrAdditionDeductionPortal.blnAttachableEarnings; }
                if (rdrAdditionDeductionPortal.IsNull("blnQualifyingEarnings")) { rdrAdditionDeduction.blnQualifyingEarnings = false; } else { rdrAdditionDeduction.blnQualifyingEarnings = rdrAdditionDeductionPortal.blnQualifyingEarnings; }
                if (rdrAdditionDeductionPortal.IsNull("blnSalaryExchange")) { rdrAdditionDeduction.blnSalaryExchange = false; } else { rdrAdditionDeduction.blnSalaryExchange = rdrAdditionDeductionPortal.blnSalaryExchange; }
                // Copying the portal key keeps the local row linked to its portal record; a null
                // key becomes 0, which SavePortalAdditionDeduction treats as "not yet linked".
                if (rdrAdditionDeductionPortal.IsNull("lngWPKAdditionDeduction")) { rdrAdditionDeduction.lngWPKAdditionDeduction = 0; } else { rdrAdditionDeduction.lngWPKAdditionDeduction = rdrAdditionDeductionPortal.lngWPKAdditionDeduction; }
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                blnRtn = false;
                throw sqlExp;
            }
            catch (Exception exp)
            {
                blnRtn = false;
                throw exp;
            }
            return blnRtn;
        }

        /// <summary>
        /// Writes one portal row into the local table inside a single SQL transaction. It returns
        /// true only when the transfer succeeded and SaveRow committed. A key mismatch or a failed
        /// save gives false, and exceptions roll back and are rethrown.
        /// </summary>
        public bool SavePortalAdditionDeduction(IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionRow vdrPortalAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage)
        {
            #region Declaration

            //Oject declarations
            
            bool blnRtn = true;

            // This data-access object and the connection helper are created up front; the save
            // itself goes through objBLLAdditionDeduction with this method's connection and
            // transaction.
            IXVENOR.clsDALAdditionDeduction objDAL = new IXVENOR.clsDALAdditionDeduction();
            clsAdditionDeduction objBLLAdditionDeduction = new clsAdditionDeduction();
            clsConnection objBLLConnection = new clsConnection();
            IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction = new IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable();
            IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction;

            string strConnection = "";
            SqlTransaction sqlTran = null;
            SqlConnection connection = null;

            int intErrorLine = 0;
            int intCompanyKey = 0;

            #endregion Declaration

            try
            {
                // Fills strConnection by ref; the connection is built from it and opened before
                // the transaction starts, since BeginTransaction needs an open connection.
                objBLLConnection.GetConnectionString(ref strConnection);
                connection = new SqlConnection(strConnection);
                SqlCommand command = connection.CreateCommand();
                connection.Open();

                //BEGIN TRANSACTION
                sqlTran = connection.BeginTransaction();
                //Assign the Command
                command.Transaction = sqlTran;

                // A positive local key means the portal row updates an existing record; zero or a
                // negative key means a new record is added. For example, key 17 loads row 17,
                // while key 0 goes to the new-row branch.
                if(vdrPortalAdditionDeduction.lngPKAdditionDeduction > 0)
                {
                    // intCompanyKey holds the portal row's lngPKAdditionDeduction, which is the
                    // local key looked up next.
                    intCompanyKey = vdrPortalAdditionDeduction.lngPKAdditionDeduction;

                    //First Retrieve it from the database
                    objBLLAdditionDeduction.GetAdditionDeductionRow(intCompanyKey, ref dtAdditionDeduction);

                    // The lookup's bool is not checked. If it found nothing, Rows[0] throws, and
                    // the general catch rolls back and rethrows.
                    drAdditionDeduction = dtAdditionDeduction.Rows[0] as IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow;

                    // A differing portal key is rejected only when the local row already has a
                    // positive one. Local 0 with portal 55 passes and links the row; local 55 with
                    // portal 55 passes; local 55 with portal 60 adds a Critical message, returns
                    // false and skips the save.
                    if(drAdditionDeduction.lngWPKAdditionDeduction != vdrPortalAdditionDeduction.lngWPKAdditionDeduction && drAdditionDeduction.lngWPKAdditionDeduction > 0)
                    {
                        rlsBLLMessage.Add(new clsBLLMessage("Error: The Portal AdditionDeduction Keys do not match. ", clsEnum.enmMessageType.Critical));
                        blnRtn = false;
                    }
                    else
                    {
                        //Now Update it
                        blnRtn = TransferPortalAdditionDeductionToAdditionDeduction(ref vdrPortalAdditionDeduction, ref drAdditionDeduction);
                    }
                }
                else
                {
                    //Add new

                    drAdditionDeduction = dtAdditionDeduction.NewRow() as IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow;

                    //Default it
                    SetDefaultsForNewAdditionDeduction(ref drAdditionDeduction);

                    // The transfer returns true unless it throws, so a new row always reaches the
                    // save step below.
                    blnRtn = TransferPortalAdditionDeductionToAdditionDeduction(ref vdrPortalAdditionDeduction, ref drAdditionDeduction);
                }

                // Skips the save, and so commits nothing, when the key check or the transfer set
                // blnRtn to false.
                if (blnRtn == true)
                {
                    // The connection and transaction are passed by ref so the save runs inside
                    // this transaction. The transaction is committed on true and rolled back on
                    // false.
                    if (objBLLAdditionDeduction.SaveRow(drAdditionDeduction, ref intErrorLine, ref rlsBLLMessage, ref connection, ref sqlTran) == true)
                    {
                        sqlTran.Commit();
                        blnRtn = true;
                    }
                    else
                    {
                        sqlTran.Rollback();
                        blnRtn = false;
                    }
                }
                // Close runs only on the normal path; the finally block disposes the connection on
                // every path, including after a rethrow.
                connection.Close();
            }
            catch (SqlException sqlExp)
            {
                // sqlTran is still null if the failure happened before BeginTransaction, for
                // example while opening the connection, so the rollback is guarded.
                if (sqlTran != null) sqlTran.Rollback();
                //if there was an error, show me where
                blnRtn = false;
                throw sqlExp;
            }
            catch (Exception exp)
            {
                if (sqlTran != null) sqlTran.Rollback();
                blnRtn = false;
                throw exp;
            }
            finally
            {
                // Disposal lives in finally so the connection is released whether the method
                // returns or throws.
                if (connection != null)
                    connection.Dispose();
            }

            return blnRtn;
        }

        /// <summary>
        /// Makes no change to the row and returns true, so a new row keeps the values NewRow gave
        /// it until the transfer overwrites the copied columns.
        /// </summary>
        public bool SetDefaultsForNewAdditionDeduction(ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow rdrAdditionDeduction)
        {
            bool blnRtn = true;

            //Leave void for defaulting when table is created

            try
            {
            }
            catch (SqlException sqlExp)
            {
                throw sqlExp;
            }
            catch (Exception exp)
            {
                throw exp;
            }

            return blnRtn;
        }

        /// <summary>
        /// Stores the new WPK on the Portal Element record and sets it as uploaded to Portal and updates
        /// </summary>
        /// <param name="vlngPKAdditionDeduction"></param>
        /// <param name="vlngWPKAdditionDeduction"></param>
        /// <param name="rlsBLLMessage"></param>
        /// <returns></returns>
        public bool SetPortalAdditionDeductionAsSubmitted(int vlngPKAdditionDeduction, long vlngWPKAdditionDeduction, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRtn = true;

            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();
            dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction = new dstAdditionDeduction.tblAdditionDeductionDataTable();
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction;
            int intErrorLine = 0;
            try
            {
                // If no local row matches the key, the method returns false without adding any
                // message.
                if (objAdditionDeduction.GetAdditionDeductionRow(vlngPKAdditionDeduction, ref dtAdditionDeduction))
                {
                    drAdditionDeduction = dtAdditionDeduction.Rows[0] as dstAdditionDeduction.tblAdditionDeductionRow;
                    // The long key is narrowed to int. Under default unchecked arithmetic a value
                    // above 2,147,483,647, such as 3,000,000,000, wraps to a negative number
                    // rather than throwing.
                    drAdditionDeduction.lngWPKAdditionDeduction = (int)vlngWPKAdditionDeduction;
                    drAdditionDeduction.lngenmPortalRowStatus = 1;//Set as Sent
                    // This SaveRow overload takes no connection or transaction from this method,
                    // so the write is not part of any transaction opened here.
                    blnRtn = objAdditionDeduction.SaveRow(drAdditionDeduction, ref intErrorLine, ref rlsBLLMessage);
                }
                else
                {
                    blnRtn = false;
                }
            }
            catch (Exception exp)
            {
                throw exp;
            }

            return blnRtn;
        }

        /// <summary>
        /// Gets all Portal Element Rows that are new and pending that have a ParentMatchingCompanies
        /// </summary>
        /// <param name="enmPortalRowStatus"></param>
        /// <param name="rdtPortalAdditionDeduction"></param>
        /// <returns></returns>
        public bool GetPortalAdditionDeductionRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool rtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                rtn = objDAL.SelectRowsPendingUpload(enmPortalRowStatus, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                rtn = false;
                throw;
            }
            catch (Exception exp)
            {
                rtn = false;
                throw;
            }
            return rtn;
        }

        /// <summary>
        /// Gets all Portal Element Rows that are new and pending that have a ParentMatchingCompanies
        /// </summary>
        /// <param name="enmPortalRowStatus"></param>
        /// <param name="rdtPortalAdditionDeduction"></param>
        /// <returns></returns>
        public bool GetPortalAdditionDeductionRowsPendingUploadWhereParentSent(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool rtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                rtn = objDAL.SelectRowsPendingUploadWhereParentSent(enmPortalRowStatus, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                rtn = false;
                throw;
            }
            catch (Exception exp)
            {
                rtn = false;
                throw;
            }
            return rtn;
        }

        /// <summary>
        /// Gets all Portal Element Rows that are new and pending that have a ParentMatchingCompanies
        /// </summary>
        /// <param name="enmPortalRowStatus"></param>
        /// <param name="rdtPortalAdditionDeduction"></param>
        /// <returns></returns>
        public bool GetPortalAdditionDeductionRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool rtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                rtn = objDAL.SelectRowsPendingUploadByCompany(enmPortalRowStatus, vlngFKCompany, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                rtn = false;
                throw;
            }
            catch (Exception exp)
            {
                rtn = false;
                throw;
            }
            return rtn;
        }

        /// <summary>
        /// Returns a new table instead of a bool. The data-access result is stored in rtn but not
        /// returned, so the caller sees only the rows, and a table with no rows if the call added
        /// none. Errors still surface as rethrown exceptions.
        /// </summary>
        public IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable GetPortalAdditionDeductionRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany)
        {
            bool rtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction = new IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable();
            try
            {
                rtn = objDAL.SelectRowsPendingUploadByCompanyWhereDoNothing(vlngFKCompany, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                rtn = false;
                throw;
            }
            catch (Exception exp)
            {
                rtn = false;
                throw;
            }
            return rdtPortalAdditionDeduction;
        }


        /// <summary>
        /// Gets all Portal Element Rows for a Company
        /// </summary>
        /// <param name="vlngFKCompany"></param>
        /// <param name="rdtPortalAdditionDeduction"></param>
        /// <returns></returns>
        public bool GetPortalAdditionDeductionRowsByCompany(int vlngFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool rtn = true;

            IXVENOR.clsDALPortalAdditionDeduction objDAL = new IXVENOR.clsDALPortalAdditionDeduction();
            try
            {
                rtn = objDAL.SelectRowsByCompany(vlngFKCompany, ref rdtPortalAdditionDeduction);
            }
            catch (SqlException sqlExp)
            {
                //if there was an error, show me where
                rtn = false;
                throw;
            }
            catch (Exception exp)
            {
                rtn = false;
                throw;
            }
            return rtn;
        }
        #endregion Public Methods
    }
}
