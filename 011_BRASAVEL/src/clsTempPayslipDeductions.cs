/*
 * Business-layer wrapper for temporary payslip deduction rows. Each method creates a
 * clsDALTempPayslipDeductions, forwards the call to it, returns its boolean and rethrows any
 * exception. InsertRow and UpdateRow run clsTempPayslipDeductionsValidate first and skip the
 * database call when it fails, while SaveRow calls the data layer directly without validating.
 * Rows can be read or deleted by their own key, all at once, or by one of three foreign keys:
 * user, pay or employee. Write methods come in pairs: one uses the data layer's own connection,
 * the other takes the caller's SqlConnection and SqlTransaction.
 */
using System;
using System.Data.SqlClient;
using DORVAVO;

using DORVAVO.Datasets.Standard;
using GalneRen;

namespace BRASAVEL
{
    /// <summary>
    /// Stateless; each call builds its own data-access object and, where used, its own validator.
    /// </summary>
    public class clsTempPayslipDeductions
    {
        #region SqlMethods

        /// <summary>
        /// Loads the deduction row with key vintPK; the data layer receives the table by ref, so
        /// the caller reads the result from the variable it passed.
        /// </summary>
        public bool GetTempPayslipDeductionsRow(int vintPK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intPK = vintPK;

                blnRetVal = objSD.SelectRow(intPK, ref rdtTempPayslipDeductions);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                // Rethrown so database errors reach the caller; the false flag set just before is
                // never returned on this path.
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Loads every deduction row with no filter; to limit the result to one user, pay or
        /// employee, use the GetRowsByFK methods.
        /// </summary>
        public bool GetTempPayslipDeductionsRows(ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                blnRetVal = objSD.SelectRows(ref rdtTempPayslipDeductions);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes the single row with key vintPK, with no validation step in between.
        /// </summary>
        public bool DeleteTempPayslipDeductionsRow(int vintPK)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intPK = vintPK;

                blnRetVal = objSD.DeleteRow(intPK);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes every row in the table regardless of user, pay or employee; the DeleteRowsByFK
        /// methods remove a narrower set.
        /// </summary>
        public bool DeleteTempPayslipDeductionsRows()
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                blnRetVal = objSD.DeleteRows();
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Validates the row and inserts it only when validation passes, receiving the new key in
        /// rintPKRowJustInserted. On failure it returns false, makes no database call and leaves
        /// the key unchanged.
        /// </summary>
        public bool InsertRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate
                objBLLValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    // Reached only after validation succeeds, so an invalid row never gets to the
                    // data layer through this overload.
                    blnRetVal = objSD.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Transactional insert: validation runs first, then the data layer writes through the
        /// caller's connection and transaction. Committing or rolling back stays with the caller.
        /// </summary>
        public bool InsertRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate
                objBLLValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Validates, then updates the stored row identified by the row's own key; no new key is
        /// produced.
        /// </summary>
        public bool UpdateRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate
                objBLLValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.UpdateRow(vdrTempPayslipDeductions);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Transactional update: the same validation gate, with the write joining the caller's
        /// connection and transaction.
        /// </summary>
        public bool UpdateRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate
                objBLLValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                //Validate
                if (objBLLValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnRetVal = objSD.UpdateRow(vdrTempPayslipDeductions, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Picks update when lngPKTempPayslipDeductions is above zero and insert otherwise, but
        /// calls the data layer directly. No validation runs and rlsBLLMessage is neither read nor
        /// changed. For example, a row with key 12 is updated as it stands, while a row with key 0
        /// is inserted and its new key is returned in rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            // One data object serves both branches; no validator is created in this method.
            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                //Update or Insert
                if (vdrTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    // The update branch leaves rintPKRowJustInserted as the caller set it.
                    blnRetVal = objSD.UpdateRow(vdrTempPayslipDeductions);
                }
                else
                {
                    blnRetVal = objSD.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted);
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Same branch choice as the other SaveRow, also without validation, with both branches
        /// writing through the caller's connection and transaction.
        /// </summary>
        public bool SaveRow(
            dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions,
            ref int rintPKRowJustInserted,
            ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                //Update or Insert
                if (vdrTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    // Joins the caller's transaction, so the update stands or falls with whatever
                    // the caller commits or rolls back.
                    blnRetVal = objSD.UpdateRow(vdrTempPayslipDeductions, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetVal = objSD.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted,
                    ref rcnn, ref rtrn);
                }
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }
            return blnRetVal;
        }
        /// <summary>
        /// Forwards vintFK to the data layer's SelectByFKUser and returns its result; the filtering
        /// by user key happens there.
        /// </summary>
        public bool GetRowsByFKUser(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;
                blnRetVal = objSD.SelectByFKUser(intFK, ref rdtTempPayslipDeductions);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Forwards vintFK to SelectByFKPay, so the table receives the rows the data layer links to
        /// that pay key.
        /// </summary>
        public bool GetRowsByFKPay(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;
                blnRetVal = objSD.SelectByFKPay(intFK, ref rdtTempPayslipDeductions);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Forwards vintFK to SelectByFKEmployee and returns its result; the table is handed on by
        /// ref, as in the other loads.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;
                blnRetVal = objSD.SelectByFKEmployee(intFK, ref rdtTempPayslipDeductions);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes all deduction rows tied to user key vintFK in one data-layer call, with no check
        /// on individual rows.
        /// </summary>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;

                blnRetVal = objSD.DeleteByFKUser(intFK);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes all rows tied to pay key vintFK in one data-layer call; the rows cannot be
        /// restored from here.
        /// </summary>
        public bool DeleteRowsByFKPay(int vintFK)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;

                blnRetVal = objSD.DeleteByFKPay(intFK);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        /// <summary>
        /// Deletes all rows tied to employee key vintFK in one data-layer call and returns the data
        /// layer's result.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool blnRetVal = true;

            clsDALTempPayslipDeductions objSD = new clsDALTempPayslipDeductions();
            try
            {
                int intFK = vintFK;

                blnRetVal = objSD.DeleteByFKEmployee(intFK);
            }
            catch (SqlException SQLex)
            {
                blnRetVal = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }
        #endregion
    }
}
