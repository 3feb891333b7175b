/*
 * Business-layer wrapper for PensionSyncTransaction records. It sets defaults on new rows,
 * validates rows before they are written, and passes each read, insert, update, save and delete
 * through to clsDALPensionSyncTransaction. Most operations come in two shapes: one works on the
 * typed dataset row or table, the other on PensionSyncTransaction objects in a List. The write
 * methods also come with and without a caller-supplied SqlConnection and SqlTransaction. The class
 * has no fields, so no state is shared between calls. Each method creates its own DAL object, and
 * each write also creates a new validator.
 */
using System;
using System.Collections.Generic; // List

using System.Data.SqlClient; // SqlException

using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// class that contains the Business Logic business methods for the PensionSyncTransaction
    /// </summary>
    public class clsPensionSyncTransaction
    {
        #region Operational Methods

        /// <summary>
        /// Fills the 20 data columns of a new typed row with neutral values: empty strings, zeros
        /// and the shared default date. The primary key column lngPKPensionSyncTransaction is left
        /// as it is. A later SaveRow therefore chooses between insert and update from whatever key
        /// the row already holds.
        /// </summary>
        public bool SetRowDefaults(ref dstPensionSyncTransaction.tblPensionSyncTransactionRow rdrPensionSyncTransaction)
        {
            // blnAns changes to false only inside catch blocks that rethrow. If the method
            // completes normally it returns true.
            bool blnAns = true;
            try
            {
                // Giving every column an explicit value means strongly typed property reads during
                // validation or insert find a value rather than DBNull.
                rdrPensionSyncTransaction.strRequestURI = "";
                rdrPensionSyncTransaction.strResultsURI = "";
                // Enum-backed columns are stored as integers and start at 0. Whether 0 is a
                // meaningful member depends on the enum definitions the callers use.
                rdrPensionSyncTransaction.lngenmStatus = 0;
                rdrPensionSyncTransaction.lngHttpStatusCode = 0;
                rdrPensionSyncTransaction.strJobId = "";
                rdrPensionSyncTransaction.strDocumentId = "";
                rdrPensionSyncTransaction.strErrorCode = "";
                rdrPensionSyncTransaction.strErrorMessage = "";
                rdrPensionSyncTransaction.lngenmDestination = 0;
                rdrPensionSyncTransaction.lngenmFilesubmissionType = 0;
                // lngTaxPeriod starts at 0. The pay-period methods further down take their period
                // filters as separate arguments rather than from this column.
                rdrPensionSyncTransaction.lngTaxPeriod = 0;
                rdrPensionSyncTransaction.strPensionSyncStatus = "";
                // The progress percentage starts at 0 alongside an empty status and stage text.
                // Callers that track sync progress overwrite all three.
                rdrPensionSyncTransaction.lngPercentageComplete = 0;
                rdrPensionSyncTransaction.strPensionSyncStage = "";
                // Both the created and modified timestamps start at the same shared default
                // constant. Callers that need real times must set them after this call.
                rdrPensionSyncTransaction.dtmDateCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrPensionSyncTransaction.dtmDateModified = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                // Foreign keys, this one and the previous-year link below, start at 0. They keep
                // that value unless the caller overwrites them before saving.
                rdrPensionSyncTransaction.lngFKLUPayFrequency = 0;
                rdrPensionSyncTransaction.lngenmMessageType = 0;
                rdrPensionSyncTransaction.strXMLPath = "";
                // This column links a row to another PensionSyncTransaction row.
                // GetRowsByFKPensionSyncTransactionPreviousYear and
                // DeleteRowsByFKPensionSyncTransactionPreviousYear search by the same column.
                rdrPensionSyncTransaction.lngFKPensionSyncTransactionPreviousYear = 0;
            }
            catch (SqlException e)
            {
                // The exception is rethrown, so this false value is never returned. Callers see
                // the SqlException itself and must handle it. The same pattern is used in every
                // method below.
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }

        /// <summary>
        /// Reads one record by key into the typed table. The bool returned is exactly what the
        /// DAL's SelectRow reports.
        /// </summary>
        public bool GetPensionSyncTransactionRow(int vintPK, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            // A fresh DAL instance is made for every call, so connections and commands are not
            // shared between calls to this class.
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // The table is passed by reference, so the DAL may fill the caller's table or
                // replace it. The caller should read rdtPensionSyncTransaction again after the
                // call.
                blnAns = clsDALPensionSyncTransaction.SelectRow(vintPK, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Same lookup as the table overload, but the result goes into a List of
        /// PensionSyncTransaction objects, for callers that do not use the dataset types.
        /// </summary>
        public bool GetPensionSyncTransactionRow(int vintPK, ref List<PensionSyncTransaction> rlsPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // The list is passed by reference to the DAL's list overload of SelectRow. Whether
                // it is cleared first or appended to is decided there.
                blnAns = clsDALPensionSyncTransaction.SelectRow(vintPK, ref rlsPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Reads every record into the typed table without any filter. The table-size cost grows
        /// with the whole PensionSyncTransaction table.
        /// </summary>
        public bool GetPensionSyncTransactionRows(ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // No key or filter is passed, so the DAL's SelectRows alone decides which rows
                // come back.
                blnAns = clsDALPensionSyncTransaction.SelectRows(ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Unfiltered read into a List instead of a typed table.
        /// </summary>
        public bool GetPensionSyncTransactionRows(ref List<PensionSyncTransaction> rlsPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // The DAL's list overload fills rlsPensionSyncTransaction, and its bool result is
                // returned unchanged.
                blnAns = clsDALPensionSyncTransaction.SelectRows(ref rlsPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Deletes one record by primary key. No validation runs and no other rows are checked
        /// first, so callers must clear or repoint any rows that reference this one through the
        /// previous-year link.
        /// </summary>
        public bool DeletePensionSyncTransactionRow(int vintPK)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();


            try
            {
                // The outcome reported by the DAL's DeleteRow is returned as is. A key that
                // matches nothing is handled by that method.
                blnAns = clsDALPensionSyncTransaction.DeleteRow(vintPK);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Takes no argument and does no checks before calling the DAL's DeleteRows. Callers must
        /// be sure a bulk delete is intended.
        /// </summary>
        public bool DeletePensionSyncTransactionRows()
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // The bool from DeleteRows becomes the method's result. Any database error
                // surfaces as an exception, not as false.
                blnAns = clsDALPensionSyncTransaction.DeleteRows();
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Validates the row, then inserts it through the DAL. If validation passes, the new key
        /// comes back in rintPKRowJustInserted. If it fails, the method returns false, and the
        /// validator's findings are delivered through rlsBLLMessage.
        /// </summary>
        public bool InsertRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            // The validator is created per call. It receives the same rlsBLLMessage list the
            // caller passed in, so messages reach the caller by reference.
            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();
            try
            {
                // Validation gates the write. If ValidatePensionSyncTransaction returns false, the
                // DAL is never called and nothing reaches the database.
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vdrPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // rintPKRowJustInserted is handed to the DAL by reference. It holds a
                    // meaningful key only when this branch ran and the DAL set it.
                    blnAns = clsDALPensionSyncTransaction.InsertRow(vdrPensionSyncTransaction, ref rintPKRowJustInserted);
                }
                else
                {
                    // In this branch rintPKRowJustInserted keeps whatever value the caller passed
                    // in. For example, a caller that passed 0 still sees 0, so it should check the
                    // bool before using the key.
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based twin of the row insert. It follows the same validate-then-insert order and
        /// the same rule that the key is set only when validation passes.
        /// </summary>
        public bool InsertRow(PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();
            try
            {
                // The validator's overload for PensionSyncTransaction objects is used here. It
                // receives the same message list as the row overload.
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vobjPensionSyncTransaction, ref rlsBLLMessage))
                {

                    blnAns = clsDALPensionSyncTransaction.InsertRow(vobjPensionSyncTransaction, ref rintPKRowJustInserted);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Insert that runs on the caller's open connection and transaction. This method neither
        /// commits nor rolls back rtrn, and it does not close rcnn, so the caller owns both. It can
        /// group this insert with other writes and commit or undo them together.
        /// </summary>
        public bool InsertRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();
            try
            {
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vdrPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // The connection and transaction go by reference to the DAL's transactional
                    // InsertRow, so the insert runs inside the caller's transaction.
                    blnAns = clsDALPensionSyncTransaction.InsertRow(vdrPensionSyncTransaction, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // A validation failure does not roll back rtrn. Earlier writes in the same
                    // transaction stay pending until the caller decides what to do.
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based insert inside the caller's transaction, with the same validation gate and
        /// the same ownership rule for rcnn and rtrn.
        /// </summary>
        public bool InsertRow(PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();
            try
            {
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vobjPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // The DAL performs the insert within rtrn, and the new key comes back in
                    // rintPKRowJustInserted only on this path.
                    blnAns = clsDALPensionSyncTransaction.InsertRow(vobjPensionSyncTransaction, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Validates, then updates an existing record from the typed row. The row's own key
        /// identifies the record, so no separate key argument is taken.
        /// </summary>
        public bool UpdateRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();

            try
            {
                // The same validator runs for inserts and updates. A row that could not be
                // inserted also cannot be written by an update.
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vdrPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // Only reached after validation passes. The DAL's UpdateRow result, not the
                    // validation result, becomes the return value.
                    blnAns = clsDALPensionSyncTransaction.UpdateRow(vdrPensionSyncTransaction);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based update with the same validate-then-write order.
        /// </summary>
        public bool UpdateRow(PensionSyncTransaction vobjPensionSyncTransaction, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();

            try
            {
                // The validation result decides whether the DAL's UpdateRow is reached at all.
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vobjPensionSyncTransaction, ref rlsBLLMessage))
                {

                    blnAns = clsDALPensionSyncTransaction.UpdateRow(vobjPensionSyncTransaction);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Update within the caller's connection and transaction. The caller must commit or roll
        /// back rtrn afterwards, since nothing here does.
        /// </summary>
        public bool UpdateRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();

            try
            {
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vdrPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // rcnn and rtrn are handed through unchanged, so this update shares the
                    // caller's transaction with any other writes made on it.
                    blnAns = clsDALPensionSyncTransaction.UpdateRow(vdrPensionSyncTransaction, ref rcnn, ref rtrn);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based update inside the caller's transaction. A failed validation returns false
        /// without touching rtrn.
        /// </summary>
        public bool UpdateRow(PensionSyncTransaction vobjPensionSyncTransaction, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            clsPensionSyncTransactionValidate clsPensionSyncTransactionValidate = new clsPensionSyncTransactionValidate();

            try
            {
                if (clsPensionSyncTransactionValidate.ValidatePensionSyncTransaction(vobjPensionSyncTransaction, ref rlsBLLMessage))
                {

                    // The DAL writes the object's values using the caller's connection and
                    // transaction.
                    blnAns = clsDALPensionSyncTransaction.UpdateRow(vobjPensionSyncTransaction, ref rcnn, ref rtrn);
                }
                else
                {
                    blnAns = false;
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Chooses between update and insert from the row's key. For example, a key of 17 runs
        /// UpdateRow, while a key of 0 or -3 runs InsertRow and reports the new key through
        /// rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            try
            {
                // Only a strictly positive key counts as an existing record. Zero and negative
                // keys are both treated as new rows.
                if (vdrPensionSyncTransaction.lngPKPensionSyncTransaction > 0)
                {
                    // On the update path rintPKRowJustInserted is not touched. After saving key
                    // 17, the caller still sees its own initial value there, not 17.
                    blnAns = UpdateRow(vdrPensionSyncTransaction, ref rlsBLLMessage);
                }
                else
                {
                    // The insert path runs the same validation as a direct InsertRow call, so
                    // rlsBLLMessage collects the same findings either way.
                    blnAns = InsertRow(vdrPensionSyncTransaction, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based save using the same rule: a positive lngPKPensionSyncTransaction means
        /// update, and anything else means insert.
        /// </summary>
        public bool SaveRow(PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnAns = true;
            try
            {
                // A key of 5 goes to UpdateRow; a key of 0 goes to InsertRow.
                if (vobjPensionSyncTransaction.lngPKPensionSyncTransaction > 0)
                {
                    blnAns = UpdateRow(vobjPensionSyncTransaction, ref rlsBLLMessage);
                }
                else
                {
                    blnAns = InsertRow(vobjPensionSyncTransaction, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Transactional save. It applies the same key rule and passes rcnn and rtrn through to
        /// whichever write it chooses, so the write joins the caller's transaction.
        /// </summary>
        public bool SaveRow(dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            try
            {
                // A key greater than 0 selects the transactional UpdateRow. Otherwise the
                // transactional InsertRow runs and reports the new key.
                if (vdrPensionSyncTransaction.lngPKPensionSyncTransaction > 0)
                {
                    blnAns = UpdateRow(vdrPensionSyncTransaction, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // The caller still owns rtrn after this returns, whether the insert succeeded,
                    // failed validation or threw.
                    blnAns = InsertRow(vdrPensionSyncTransaction, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Object-based transactional save, choosing the branch by the same positive-key test.
        /// </summary>
        public bool SaveRow(PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnAns = true;
            try
            {
                // The choice depends on the key alone. The object's other values do not affect
                // which write runs.
                if (vobjPensionSyncTransaction.lngPKPensionSyncTransaction > 0)
                {
                    blnAns = UpdateRow(vobjPensionSyncTransaction, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnAns = InsertRow(vobjPensionSyncTransaction, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Fetches records by the pay-frequency foreign key into the typed table. The DAL's
        /// SelectByFKLUPayFrequency decides how a key of 0 or an unknown key is treated.
        /// </summary>
        public bool GetRowsByFKLUPayFrequency(int vintFK, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // vintFK is passed straight to the DAL without any range check.
                blnAns = clsDALPensionSyncTransaction.SelectByFKLUPayFrequency(vintFK, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Fetches the records whose previous-year link equals vintFK. This is the same column
        /// SetRowDefaults starts at 0.
        /// </summary>
        public bool GetRowsByFKPensionSyncTransactionPreviousYear(int vintFK, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                // The DAL's SelectByFKPensionSyncTransactionPreviousYear fills the table, and its
                // bool is returned.
                blnAns = clsDALPensionSyncTransaction.SelectByFKPensionSyncTransactionPreviousYear(vintFK, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Filters by the status enum column. venm is a plain int, so callers pass the enum value
        /// cast to int.
        /// </summary>
        public bool GetRowsByEnumStatus(int venm, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                blnAns = clsDALPensionSyncTransaction.SelectByEnumStatus(venm, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Filters by the destination enum column, passing venm through unchanged.
        /// </summary>
        public bool GetRowsByEnumDestination(int venm, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                blnAns = clsDALPensionSyncTransaction.SelectByEnumDestination(venm, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Filters by the file-submission-type enum column. The int is passed to the DAL as given.
        /// </summary>
        public bool GetRowsByEnumFilesubmissionType(int venm, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                blnAns = clsDALPensionSyncTransaction.SelectByEnumFilesubmissionType(venm, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Filters by the message-type enum column, using the same pass-through pattern as the
        /// other enum lookups.
        /// </summary>
        public bool GetRowsByEnumMessageType(int venm, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();

            try
            {
                blnAns = clsDALPensionSyncTransaction.SelectByEnumMessageType(venm, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Deletes every record that carries the given pay-frequency key. No validation runs before
        /// the delete.
        /// </summary>
        public bool DeleteRowsByFKLUPayFrequency(int vintFK)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // The number of rows removed is not exposed; only the DAL's bool comes back.
                blnAns = clsDALPensionSyncTransaction.DeleteByFKLUPayFrequency(vintFK);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        /// <summary>
        /// Deletes every record whose previous-year link equals vintFK. Passing 0 targets rows
        /// whose link was never set from its default.
        /// </summary>
        public bool DeleteRowsByFKPensionSyncTransactionPreviousYear(int vintFK)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // The DAL's DeleteByFKPensionSyncTransactionPreviousYear runs the delete, and its
                // bool is returned.
                blnAns = clsDALPensionSyncTransaction.DeleteByFKPensionSyncTransactionPreviousYear(vintFK);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }
            return blnAns;
        }

        #endregion

        #region dstxPensionSyncPayPeriodTransaction Methods

        /// <summary>
        /// method to get PensionSyncTransaction records given PKCompany
        /// </summary>
        /// <param name="vintPK">int; holds PKCompany to be passed to the SelectRowByPKCompany method</param>
        /// <param name="rdtPensionSyncTransaction">dstPensionSyncTransaction.tblPensionSyncTransactionDataTable; passed by reference; the BLL datatable that will be populated with the query results</param>
        /// <returns>bool; true = success, false = failure</returns>
        public bool GetPensionSyncTransactionRowByPKCompany(int vintPK, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // vintPK is passed to the DAL's SelectRowByPKCompany. Despite the singular method
                // name, the results land in a table that may hold any number of rows.
                blnAns = clsDALPensionSyncTransaction.SelectRowByPKCompany(vintPK, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }

        // select pending records from PensionSyncTransaction by company, intPayWM and FKLUPayFrequency
        public bool GetPendingPensionSyncTransactionByCompanyPayPeriod(int vintPKCompany, int vintPayWM, int vintFKLUPayFrequency, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // All three filters go to the DAL unchanged. Passing 0 for any of them is not
                // checked here.
                blnAns = clsDALPensionSyncTransaction.SelectPendingPensionSyncTransactionByCompanyPayPeriod(vintPKCompany, vintPayWM, vintFKLUPayFrequency, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }

        // select all records from PensionSyncTransaction where FKCompany = vintCompany and lngStatus = vintStatus and lngDestination = vintDestination
        public bool GetPendingPensionSyncTransactionByCompanyStatusAndDestination(int vintPKCompany, int vintStatus, int vintDestination, ref dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // All three filters are handed over unchanged. Although the parameter names say
                // status and destination, this method applies no pending filter of its own.
                blnAns = clsDALPensionSyncTransaction.SelectPendingPensionSyncTransactionByCompanyStatusAndDestination(vintPKCompany, vintStatus, vintDestination, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }

        /// <summary>
        /// Unlike the other readers, this one fills a result table from the extended
        /// dstxPensionSyncPayPeriodTransaction dataset, not the standard tblPensionSyncTransaction
        /// table.
        /// </summary>
        public bool GetPensionSyncTransactionByStatus(int vintenmStatus, ref IXVENOR.Datasets.Extended.dstxPensionSyncPayPeriodTransaction.spxSelectPensionSyncTransactionByStatusDataTable rdtPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // The DAL's SelectPendingPensionSyncTransactionByStatus receives vintenmStatus as
                // given, and its bool becomes the result.
                blnAns = clsDALPensionSyncTransaction.SelectPendingPensionSyncTransactionByStatus(vintenmStatus, ref rdtPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }

        // procedure to update PensionMembershipSubmissionStatus column in PensionSyncTransaction to Successful PK PensionSyncTransaction

        public bool UpdatePensionSyncMembershipSubmissionSuccessStatus(int vintPKPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // Only the key is supplied. The status value written is decided entirely by the
                // DAL method, and no validator runs first.
                blnAns = clsDALPensionSyncTransaction.UpdatePensionSyncMembershipSubmissionSuccessStatus(vintPKPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }
        
        // procedure to update PensionContributionSubmissionStatus column in PensionSyncTransaction to Successful PK PensionSyncTransaction

        public bool UpdatePensionSyncContributionSubmissionSuccessStatus(int vintPKPensionSyncTransaction)
        {
            bool blnAns = true;
            clsDALPensionSyncTransaction clsDALPensionSyncTransaction = new clsDALPensionSyncTransaction();
            try
            {
                // Works like the membership variant above, but calls the contribution DAL method.
                // Its bool result is returned unchanged.
                blnAns = clsDALPensionSyncTransaction.UpdatePensionSyncContributionSubmissionSuccessStatus(vintPKPensionSyncTransaction);
            }
            catch (SqlException e)
            {
                blnAns = false;
                throw e;
            }
            catch (Exception e)
            {
                blnAns = false;
                throw e;
            }

            return blnAns;
        }
        #endregion dstxPensionSyncPayPeriodTransaction Methods
    }
}
