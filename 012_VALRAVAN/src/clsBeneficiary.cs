/*
 * Business-layer access to beneficiary records, where each method creates its own
 * clsDALBeneficiary and forwards the call, passing its boolean result back. Inserts and updates
 * first run clsBeneficiaryValidate, which adds messages to the caller's list, and they reach the
 * data layer only when validation passes. Inserts also stamp a GUID into strID first. Most
 * operations exist for both the typed dataset row and the Beneficiary object, and writes also have
 * overloads that take a caller-owned SqlConnection and SqlTransaction so several writes can share
 * one transaction. SaveRow picks insert or update from the primary key, and no state is kept
 * between calls.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Declares no fields, so every instance behaves the same, and the static helpers below simply
    /// create a throwaway instance to reach the instance methods.
    /// </summary>
    public class clsBeneficiary
    {
        /// <summary>
        /// Puts zero, false or an empty string into each listed column so a freshly created typed
        /// row has no DBNull values before it is filled in or saved. The primary key
        /// lngPKBeneficiary is not set here, and SaveRow treats a key of 0 or less as a new record.
        /// Callers get either true or the rethrown exception.
        /// </summary>
        public bool SetRowDefaults(ref dstBeneficiary.tblBeneficiaryRow rdrBeneficiary)
        {
            bool blnReturn = true;
            try
            {
                rdrBeneficiary.lngFKBankAccount = 0;
                rdrBeneficiary.blnPensions = false;

                rdrBeneficiary.strBeneficiary = "";
                rdrBeneficiary.strAddress1 = "";
                rdrBeneficiary.strAddress2 = "";
                rdrBeneficiary.strAddress3 = "";
                rdrBeneficiary.strAddress4 = "";
                rdrBeneficiary.strPostcode = "";
                rdrBeneficiary.strPhoneNumber = "";
                rdrBeneficiary.strEmail = "";
                rdrBeneficiary.blnDefaultRecord = false;
                rdrBeneficiary.strNOWScheme = "";
                rdrBeneficiary.strNOWSchemeCategory = "";
                rdrBeneficiary.strNOWPayPointCode = "";
                rdrBeneficiary.strNOWEmployerIdentifier = "";
                rdrBeneficiary.strNOWSchemeIndicator = "";
                rdrBeneficiary.strNESTEmployerRef = "";
                rdrBeneficiary.lngFKBeneficiaryType = 0;
                rdrBeneficiary.lngWPKBeneficiary = 0;
                rdrBeneficiary.lngenmPortalRowStatus = 0;
                rdrBeneficiary.blnLocked = false;
                rdrBeneficiary.lngFKBeneficiaryPreviousYear = 0;
                // An empty strID is what lets InsertBeneficiaryGuid replace it with a new GUID
                // when this row is later inserted.
                rdrBeneficiary.strID = "";
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the caller's table with the row whose key is vintPK, and returns whatever
        /// SelectRow reports. IsPensionSyncBeneficiary and GetBeneficiaryNameFromPK rely on this,
        /// reading element [0] only after a true result.
        /// </summary>
        public bool GetBeneficiaryRow(int vintPK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectRow(vintPK, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Same lookup as the table overload, but the result goes into a list of Beneficiary
        /// objects instead of a typed table.
        /// </summary>
        public bool GetBeneficiaryRow(int vintPK, ref List<Beneficiary> rlsBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectRow(vintPK, ref rlsBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Loads rows into the caller's typed table with no key or filter argument, so which rows
        /// come back is decided entirely by SelectRows.
        /// </summary>
        public bool GetBeneficiaryRows(ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectRows(ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// List-of-objects form of GetBeneficiaryRows, with the same unfiltered call into the data
        /// layer.
        /// </summary>
        public bool GetBeneficiaryRows(ref List<Beneficiary> rlsBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectRows(ref rlsBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes by primary key with no validation step, and returns the data layer's result
        /// unchanged.
        /// </summary>
        public bool DeleteBeneficiaryRow(int vintPK)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.DeleteRow(vintPK);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Passes no key, so the scope of the delete is set entirely by
        /// clsDALBeneficiary.DeleteRows.
        /// </summary>
        public bool DeleteBeneficiaryRows()
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.DeleteRows();
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Validation runs first. If it fails, its messages are left in rlsBLLMessage, false is
        /// returned and the database is not touched. On success a GUID is assigned before the
        /// insert so the stored row carries it, and the data layer reports the new key through
        /// rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vdrBeneficiary, ref rlsBLLMessage))
                {
                    // get guid inserted - doesn't get overwritten in bene or pay detail tables when inserting a pay from ody or mo
                    InsertBeneficiaryGuid(ref vdrBeneficiary);

                    // rintPKRowJustInserted is written only on this path, so after a validation
                    // failure it still holds whatever the caller passed in.
                    blnReturn = objBeneficiary.InsertRow(vdrBeneficiary, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Object form of the insert: validate, ensure strID holds a GUID, then insert through the
        /// data layer on its own connection.
        /// </summary>
        public bool InsertRow(Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vobjBeneficiary, ref rlsBLLMessage))
                {
                    // get guid inserted - doesn't get overwritten in bene or pay detail tables when inserting a pay from ody or mo
                    InsertBeneficiaryGuid(ref vobjBeneficiary);

                    blnReturn = objBeneficiary.InsertRow(vobjBeneficiary, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }


        /// <summary>
        /// Works like the plain insert, but the data layer uses the caller's connection and
        /// transaction. Nothing here commits or rolls back, so on false or an exception the caller
        /// decides the transaction's fate.
        /// </summary>
        public bool InsertRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vdrBeneficiary, ref rlsBLLMessage))
                {
                    // get guid inserted - doesn't get overwritten in bene or pay detail tables when inserting a pay from ody or mo
                    InsertBeneficiaryGuid(ref vdrBeneficiary);

                    blnReturn = objBeneficiary.InsertRow(vdrBeneficiary, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Object form of the transactional insert. Validation and the GUID step still happen
        /// before anything is sent over the caller's transaction.
        /// </summary>
        public bool InsertRow(Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vobjBeneficiary, ref rlsBLLMessage))
                {
                    // get guid inserted - doesn't get overwritten in bene or pay detail tables when inserting a pay from ody or mo
                    InsertBeneficiaryGuid(ref vobjBeneficiary);

                    blnReturn = objBeneficiary.InsertRow(vobjBeneficiary, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }


        /// <summary>
        /// Validates, then updates through the data layer. There is no GUID step, so strID is
        /// stored as it stands on the row.
        /// </summary>
        public bool UpdateRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vdrBeneficiary, ref rlsBLLMessage))
                {
                    blnReturn = objBeneficiary.UpdateRow(vdrBeneficiary);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Object form of the update, with the same validate-then-write order and the same false
        /// result when validation fails.
        /// </summary>
        public bool UpdateRow(Beneficiary vobjBeneficiary, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vobjBeneficiary, ref rlsBLLMessage))
                {
                    blnReturn = objBeneficiary.UpdateRow(vobjBeneficiary);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Update that runs on the caller's connection and transaction. Commit and rollback are
        /// left to the caller.
        /// </summary>
        public bool UpdateRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vdrBeneficiary, ref rlsBLLMessage))
                {
                    blnReturn = objBeneficiary.UpdateRow(vdrBeneficiary, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Object form of the transactional update, with validation messages still added to
        /// rlsBLLMessage before any write.
        /// </summary>
        public bool UpdateRow(Beneficiary vobjBeneficiary, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            clsBeneficiaryValidate objBeneficiaryValidate = new clsBeneficiaryValidate();
            try
            {
                if (objBeneficiaryValidate.ValidateBeneficiary(vobjBeneficiary, ref rlsBLLMessage))
                {
                    blnReturn = objBeneficiary.UpdateRow(vobjBeneficiary, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Chooses the operation from the key. For example, lngPKBeneficiary 57 goes to UpdateRow
        /// and rintPKRowJustInserted is untouched, while 0 or a negative key goes to InsertRow,
        /// which fills in the new key. Both branches validate, so a false result may mean
        /// validation messages were added.
        /// </summary>
        public bool SaveRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            try
            {
                if (vdrBeneficiary.lngPKBeneficiary > 0)
                {
                    blnResult = UpdateRow(vdrBeneficiary, ref rlsBLLMessage);
                }
                else
                {
                    blnResult = InsertRow(vdrBeneficiary, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException SQLex)
            {
                blnResult = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Object form of SaveRow, using the same key test: a key above 0 means update, anything
        /// else means insert.
        /// </summary>
        public bool SaveRow(Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            try
            {
                if (vobjBeneficiary.lngPKBeneficiary > 0)
                {
                    blnResult = UpdateRow(vobjBeneficiary, ref rlsBLLMessage);
                }
                else
                {
                    blnResult = InsertRow(vobjBeneficiary, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException SQLex)
            {
                blnResult = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Passes the caller's connection and transaction through to whichever branch runs, so a
        /// save can be part of a larger transaction.
        /// </summary>
        public bool SaveRow(dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            try
            {
                if (vdrBeneficiary.lngPKBeneficiary > 0)
                {
                    blnResult = UpdateRow(vdrBeneficiary, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = InsertRow(vdrBeneficiary, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException SQLex)
            {
                blnResult = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Object form of the transactional save, with the same branch on lngPKBeneficiary.
        /// </summary>
        public bool SaveRow(Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            try
            {
                if (vobjBeneficiary.lngPKBeneficiary > 0)
                {
                    blnResult = UpdateRow(vobjBeneficiary, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = InsertRow(vobjBeneficiary, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException SQLex)
            {
                blnResult = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Fills the caller's table with beneficiaries linked to the given bank account key, as
        /// selected by the data layer.
        /// </summary>
        public bool GetRowsByFKBankAccount(int vintFK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectByFKBankAccount(vintFK, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Fills the caller's table with beneficiaries of the given beneficiary type key.
        /// </summary>
        public bool GetRowsByFKBeneficiaryType(int vintFK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectByFKBeneficiaryType(vintFK, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Fills the caller's table with beneficiaries whose lngFKBeneficiaryPreviousYear matches
        /// vintFK.
        /// </summary>
        public bool GetRowsByFKBeneficiaryPreviousYear(int vintFK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectByFKBeneficiaryPreviousYear(vintFK, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Filters on the integer portal row status value that SetRowDefaults initialises to 0 in
        /// lngenmPortalRowStatus.
        /// </summary>
        public bool GetRowsByEnumPortalRowStatus(int venm, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectByEnumPortalRowStatus(venm, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// GetBeneficiaryPKFromWPK uses this lookup to turn a lngWPKBeneficiary value into the
        /// local primary key.
        /// </summary>
        public bool GetRowsByWPKBeneficiary(int vlngWPK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectByWPKBeneficiary(vlngWPK, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }


        /// <summary>
        /// Deletes by bank account foreign key with no validation, returning the data layer's
        /// result.
        /// </summary>
        public bool DeleteRowsByFKBankAccount(int vintFK)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.DeleteByFKBankAccount(vintFK);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Deletes by beneficiary type foreign key, with the same direct call to the data layer.
        /// </summary>
        public bool DeleteRowsByFKBeneficiaryType(int vintFK)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.DeleteByFKBeneficiaryType(vintFK);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// Deletes rows whose previous-year foreign key matches vintFK.
        /// </summary>
        public bool DeleteRowsByFKBeneficiaryPreviousYear(int vintFK)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.DeleteByFKBeneficiaryPreviousYear(vintFK);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }


        /// <summary>
        /// Looks up beneficiaries by the strBeneficiary text. GetBeneficiaryPKByBeneficiaryName
        /// builds on this and takes the first row found.
        /// </summary>
        public bool GetBeneficiaryByBeneficiary(string strBeneficiary, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectBeneficiaryByBeneficiary(strBeneficiary, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Returns the key of the first row that matches the name when the lookup reports true, and
        /// 0 otherwise. Because SaveRow treats keys above 0 as existing records, 0 can serve as the
        /// "not found" value. The lookup goes through a separate clsBeneficiary instance, which
        /// behaves the same because the class has no state.
        /// </summary>
        public int GetBeneficiaryPKByBeneficiaryName(string vstrBeneficiary)
        {
            clsBeneficiary objBeneficiary = new clsBeneficiary();
            dstBeneficiary.tblBeneficiaryDataTable dtBeneficiary = new dstBeneficiary.tblBeneficiaryDataTable();
            try
            {
                if (objBeneficiary.GetBeneficiaryByBeneficiary(vstrBeneficiary, ref dtBeneficiary))
                {
                    // When several beneficiaries share the name, the row the data layer returns
                    // first decides the key.
                    dstBeneficiary.tblBeneficiaryRow tblBeneficiary = (dstBeneficiary.tblBeneficiaryRow)dtBeneficiary.Rows[0];
                    return tblBeneficiary.lngPKBeneficiary;
                }
                else
                {
                    return 0;
                }
            }
            catch (SqlException SQLex)
            {
                throw SQLex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Fills the caller's table with the beneficiary linked to the given pay key, as the data
        /// layer resolves it.
        /// </summary>
        public bool GetBeneficiaryByPKPay(int vintPKPay, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            bool blnReturn = true;
            clsDALBeneficiary objBeneficiary = new clsDALBeneficiary();
            try
            {
                blnReturn = objBeneficiary.SelectBeneficiaryByPKPay(vintPKPay, ref rdtBeneficiary);
            }
            catch (SqlException SQLex)
            {
                blnReturn = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }


        /// <summary>
        /// Loads the beneficiary, then loads its beneficiary type through lngFKBeneficiaryType, and
        /// returns that type's blnPensionSync flag. For example, a beneficiary whose type row has
        /// blnPensionSync true gives true. If either lookup reports false, the result stays false.
        /// The single catch also covers SqlException, since it derives from Exception.
        /// </summary>
        public bool IsPensionSyncBeneficiary(int vintPKBeneficiary)
        {
            bool blnReturn = false;
            dstBeneficiary.tblBeneficiaryDataTable dtBeneficiary = new dstBeneficiary.tblBeneficiaryDataTable();
            dstBeneficiaryType.tblBeneficiaryTypeDataTable dtBeneficiaryType = new dstBeneficiaryType.tblBeneficiaryTypeDataTable();
            clsBeneficiaryType objBeneficiaryType = new clsBeneficiaryType();
            try
            {
                if (GetBeneficiaryRow(vintPKBeneficiary, ref dtBeneficiary))
                {
                    // Uses the first beneficiary row, so this step depends on GetBeneficiaryRow
                    // having reported success.
                    if (objBeneficiaryType.GetBeneficiaryTypeRow(dtBeneficiary[0].lngFKBeneficiaryType, ref dtBeneficiaryType))
                    {
                        if (dtBeneficiaryType[0].blnPensionSync)
                        {
                            blnReturn = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return blnReturn;
        }

        /// <summary>
        /// Static helper that maps a lngWPKBeneficiary value to the local lngPKBeneficiary. For
        /// example, if the lookup for WPK 1200 returns a row with key 57, the result is 57. The
        /// result is 0 when the lookup reports false.
        /// </summary>
        public static int GetBeneficiaryPKFromWPK(int lngWPKBeneficiary)
        {
            Int32 intPK = 0;
            dstBeneficiary.tblBeneficiaryDataTable dtBeneficiary = new dstBeneficiary.tblBeneficiaryDataTable();
            clsBeneficiary objBeneficiary = new clsBeneficiary();
            try
            {
                if (objBeneficiary.GetRowsByWPKBeneficiary(lngWPKBeneficiary, ref dtBeneficiary))
                {
                    intPK = dtBeneficiary[0].lngPKBeneficiary;
                }
            }
            catch (SqlException SQLex)
            {
                throw SQLex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return intPK;
        }

        /// <summary>
        /// Static helper that returns the strBeneficiary text for a key, or an empty string when
        /// GetBeneficiaryRow reports false.
        /// </summary>
        public static string GetBeneficiaryNameFromPK(int lngPKBeneficiary)
        {
            String strBeneficiary = "";
            dstBeneficiary.tblBeneficiaryDataTable tbl = new dstBeneficiary.tblBeneficiaryDataTable();
            clsBeneficiary obj = new clsBeneficiary();

            try
            {
                if (obj.GetBeneficiaryRow(lngPKBeneficiary, ref tbl))
                {
                    strBeneficiary = tbl[0].strBeneficiary;
                }
            }
            catch (SqlException SQLex)
            {
                throw SQLex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return strBeneficiary;
        }


        /// <summary>
        /// Gives the row a new GUID string, from Guid.NewGuid().ToString() in its 36-character
        /// hyphenated form, only when strID is null or empty. An existing value is kept, so an ID
        /// supplied by the caller survives into the insert. The row is changed in place, and the
        /// ref only passes the same reference.
        /// </summary>
        public void InsertBeneficiaryGuid(ref dstBeneficiary.tblBeneficiaryRow vdrBeneficiary)
        {
            try
            {
                // The inner try turns the "column is null" failures into the same outcome as an
                // empty value, so those cases also get a fresh GUID.
                try
                {
                    // check if empty, throws exception if null

                    if (String.IsNullOrEmpty(vdrBeneficiary.strID))
                    {
                        vdrBeneficiary.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    // A typed dataset row throws StrongTypingException when a string column
                    // holding DBNull is read, so a null strID ends up here.
                    vdrBeneficiary.strID = Guid.NewGuid().ToString();
                }
                catch (System.InvalidCastException)
                {
                    // An InvalidCastException from reading strID is handled the same way, by
                    // assigning a fresh GUID.
                    vdrBeneficiary.strID = Guid.NewGuid().ToString();
                }

            }
            catch (Exception)
            {

                // Any other exception is rethrown unchanged, keeping its original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Object form of the GUID step with the same rule: keep a non-empty strID, otherwise
        /// assign a new GUID. The catches mirror the row version, covering whatever the Beneficiary
        /// property getter may throw for a missing value.
        /// </summary>
        public void InsertBeneficiaryGuid(ref Beneficiary vobjBeneficiary)
        {
            try
            {
                try
                {
                    // check if empty, throws exception if null

                    if (String.IsNullOrEmpty(vobjBeneficiary.strID))
                    {
                        vobjBeneficiary.strID = Guid.NewGuid().ToString();
                    }

                }
                catch (System.Data.StrongTypingException)
                {
                    vobjBeneficiary.strID = Guid.NewGuid().ToString();
                }
                catch (System.InvalidCastException)
                {
                    vobjBeneficiary.strID = Guid.NewGuid().ToString();
                }
            }
            catch (Exception)
            {

                throw;
            }
        }

    }
}
