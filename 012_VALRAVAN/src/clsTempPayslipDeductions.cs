/*
 * Validates and forwards reads, inserts, updates and deletes of temporary payslip deduction rows
 * to clsDALTempPayslipDeductions. Most operations come in two shapes, one taking a typed DataSet
 * row or table and one taking IXVENOR.Lists.Table.TempPayslipDeductions objects. Every insert and
 * update first runs clsTempPayslipDeductionsValidate and reaches the data layer only when
 * validation returns true. SaveRow picks update or insert from the row's primary key and then
 * calls those same methods. Overloads taking a SqlConnection and SqlTransaction pass both through
 * to the data layer unchanged.
 */
using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard.dstTempPayslipDeductionsTableAdapters;
using IXVENOR.Datasets.Standard;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// The class has no fields. Each method that reaches the database builds a new data-layer
    /// object per call, and each insert or update also builds a new validator, so nothing carries
    /// over between calls on one instance.
    /// </summary>
    public class clsTempPayslipDeductions
    {

        #region Custom Methods

        /// <summary>
        /// Overwrites every data column of the caller's row in place with 0, an empty string or
        /// false, and returns true. lngPKTempPayslipDeductions is never assigned here, so the row
        /// keeps whatever key it already held. SaveRow later tests that key to choose between
        /// insert and update.
        /// </summary>
        public bool SetRowDefaults(ref dstTempPayslipDeductions.tblTempPayslipDeductionsRow rdrTempPayslipDeductions)
        {
            bool blnReturn = true;
            try
            {
                // The foreign keys and lngPayWM start at 0 before the caller copies in real
                // values. Whether 0 is an acceptable value is left to
                // clsTempPayslipDeductionsValidate, not checked here.
                rdrTempPayslipDeductions.lngFKUser = 0;
                rdrTempPayslipDeductions.lngFKPay = 0;
                rdrTempPayslipDeductions.lngPayWM = 0;
                rdrTempPayslipDeductions.lngFKEmployee = 0;
                rdrTempPayslipDeductions.dblRemainingDeductions = 0;
                // The row has seven fixed deduction slots, numbered 1 to 7, each made of a
                // description, an admin-charge flag and an amount. All seven are cleared, so an
                // unused slot holds empty text, false and 0 instead of whatever the row held
                // before.
                rdrTempPayslipDeductions.strDescription1 = "";
                rdrTempPayslipDeductions.blnAdminCharge1 = false;
                rdrTempPayslipDeductions.dblAmount1 = 0;
                rdrTempPayslipDeductions.strDescription2 = "";
                rdrTempPayslipDeductions.blnAdminCharge2 = false;
                rdrTempPayslipDeductions.dblAmount2 = 0;
                rdrTempPayslipDeductions.strDescription3 = "";
                rdrTempPayslipDeductions.blnAdminCharge3 = false;
                rdrTempPayslipDeductions.dblAmount3 = 0;
                rdrTempPayslipDeductions.strDescription4 = "";
                rdrTempPayslipDeductions.blnAdminCharge4 = false;
                rdrTempPayslipDeductions.dblAmount4 = 0;
                rdrTempPayslipDeductions.strDescription5 = "";
                rdrTempPayslipDeductions.blnAdminCharge5 = false;
                rdrTempPayslipDeductions.dblAmount5 = 0;
                rdrTempPayslipDeductions.strDescription6 = "";
                rdrTempPayslipDeductions.blnAdminCharge6 = false;
                rdrTempPayslipDeductions.dblAmount6 = 0;
                rdrTempPayslipDeductions.strDescription7 = "";
                rdrTempPayslipDeductions.blnAdminCharge7 = false;
                rdrTempPayslipDeductions.dblAmount7 = 0;
                // This is the last column reset. A column added to the table later needs its own
                // line in this list, or it keeps its previous value after a reset.
                rdrTempPayslipDeductions.dblCompanyMargin = 0;
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                // Both catch blocks rethrow, here and in every other method of the class, so
                // database and other failures reach the caller as exceptions. A false return never
                // stands in for an exception.
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            // Always true when reached, since nothing inside the try block sets it to false.
            return blnReturn;
        }

        /// <summary>
        /// Loads the row whose primary key is vintPK into the caller's typed table through the data
        /// layer's SelectRow. The returned bool is exactly what SelectRow returns. The table is
        /// passed by ref, so the data layer may fill it or replace the reference.
        /// </summary>
        public bool GetTempPayslipDeductionsRow(int vintPK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectRow(vintPK, ref rdtTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same key lookup as the DataTable overload, but the result goes into a list of
        /// TempPayslipDeductions objects for callers that work without DataSets.
        /// </summary>
        public bool GetTempPayslipDeductionsRow(int vintPK, ref List<IXVENOR.Lists.Table.TempPayslipDeductions> rlsTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectRow(vintPK, ref rlsTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Passes no key or filter, so which rows come back is decided entirely by the data layer's
        /// SelectRows.
        /// </summary>
        public bool GetTempPayslipDeductionsRows(ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectRows(ref rdtTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object counterpart of the DataTable read above. It also passes no filter, so the
        /// result depends only on SelectRows.
        /// </summary>
        public bool GetTempPayslipDeductionsRows(ref List<IXVENOR.Lists.Table.TempPayslipDeductions> rlsTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectRows(ref rlsTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes by primary key only. Unlike inserts and updates, no validation runs before a
        /// delete.
        /// </summary>
        public bool DeleteTempPayslipDeductionsRow(int vintPK)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Takes no argument, so no key or filter reaches DeleteRows. The rows removed are whatever
        /// that data-layer method deletes, with no validation or confirmation here.
        /// </summary>
        public bool DeleteTempPayslipDeductionsRows()
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Validates, then inserts a DataSet row. The validator gets the caller's message list by
        /// ref. Only when it returns true does the data layer insert the row, receiving
        /// rintPKRowJustInserted by ref to pass back the new key.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                // When validation fails, the data layer is never called, and rintPKRowJustInserted
                // keeps the value the caller passed in. Check the return value before trusting
                // that key.
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted);
                }
                else
                {
                    // False here comes only from validation. Any details are in whatever the
                    // validator placed in rlsBLLMessage.
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same validate-then-insert flow for a list object, using the validator's and the data
        /// layer's list-object overloads.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vobjTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.InsertRow(vobjTempPayslipDeductions, ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional variant: the caller's connection and transaction are forwarded by ref to
        /// the data layer's insert. Nothing in this method opens, commits, rolls back or closes
        /// them, so the caller owns their whole lifetime.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                // The validator gets only the row and the message list, not the connection or
                // transaction. Validation therefore runs outside the caller's transaction, and
                // only the insert uses it.
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object form of the transactional insert. It follows the same rule: validate without
        /// the connection, then insert with the caller's connection and transaction.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vobjTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.InsertRow(vobjTempPayslipDeductions, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }


        /// <summary>
        /// Validates the DataSet row like InsertRow, then calls the data layer's UpdateRow. No key
        /// is returned, because the row must already carry its own.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.UpdateRow(vdrTempPayslipDeductions);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object update, with the same validation gate before the data layer's list overload
        /// of UpdateRow.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vobjTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.UpdateRow(vobjTempPayslipDeductions);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Transactional update: after validation, the caller's connection and transaction go by
        /// ref to the data layer's UpdateRow. Committing or rolling back stays with the caller.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vdrTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.UpdateRow(vdrTempPayslipDeductions, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object form of the transactional update, with the same validation gate and the same
        /// pass-through of connection and transaction.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            clsTempPayslipDeductionsValidate objTempPayslipDeductionsValidate = new clsTempPayslipDeductionsValidate();
            try
            {
                if (objTempPayslipDeductionsValidate.ValidateTempPayslipDeductions(vobjTempPayslipDeductions, ref rlsBLLMessage))
                {
                    blnReturn = objDALTempPayslipDeductions.UpdateRow(vobjTempPayslipDeductions, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Chooses the operation from the row's key: a value above 0 updates, while 0 or any
        /// negative value inserts. For example, with lngPKTempPayslipDeductions = 17 it calls
        /// UpdateRow and leaves rintPKRowJustInserted untouched. With 0 it calls InsertRow, which,
        /// if validation passes, hands rintPKRowJustInserted on to the data layer's insert.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // Nothing here writes the new key back into the row. A row saved twice without
                // copying rintPKRowJustInserted into lngPKTempPayslipDeductions still has key 0,
                // so the second save inserts again.
                if (vdrTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    blnReturn = UpdateRow(vdrTempPayslipDeductions, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// The list object's lngPKTempPayslipDeductions drives the same choice: above 0 updates, 0
        /// or below inserts.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                if (vobjTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    blnReturn = UpdateRow(vobjTempPayslipDeductions, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vobjTempPayslipDeductions, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same key test as the non-transactional SaveRow. The connection and transaction then go
        /// to the matching transactional UpdateRow or InsertRow, so both paths run inside the
        /// caller's transaction.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vdrTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    blnReturn = UpdateRow(vdrTempPayslipDeductions, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vdrTempPayslipDeductions, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// List-object form of the transactional save. With key 5 it updates, and with key 0 it
        /// inserts, both within the caller's transaction.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.TempPayslipDeductions vobjTempPayslipDeductions, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vobjTempPayslipDeductions.lngPKTempPayslipDeductions > 0)
                {
                    blnReturn = UpdateRow(vobjTempPayslipDeductions, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vobjTempPayslipDeductions, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Fills the caller's typed table through the data layer's SelectByFKUser, passing vintFK
        /// as the user key. This class has no list-object overloads for the foreign-key reads, so
        /// list-based callers must use these DataTable forms.
        /// </summary>
        public bool GetRowsByFKUser(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectByFKUser(vintFK, ref rdtTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same pattern keyed on the pay foreign key: vintFK goes straight to SelectByFKPay, and
        /// its bool result is returned unchanged.
        /// </summary>
        public bool GetRowsByFKPay(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectByFKPay(vintFK, ref rdtTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same pattern keyed on the employee foreign key, through SelectByFKEmployee.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref dstTempPayslipDeductions.tblTempPayslipDeductionsDataTable rdtTempPayslipDeductions)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.SelectByFKEmployee(vintFK, ref rdtTempPayslipDeductions);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Hands vintFK to the data layer's DeleteByFKUser in a single call, with no validation.
        /// This class offers no overload that passes a connection and transaction to this delete.
        /// </summary>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.DeleteByFKUser(vintFK);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same foreign-key delete keyed on the pay key, through DeleteByFKPay, also without
        /// validation or a transactional overload.
        /// </summary>
        public bool DeleteRowsByFKPay(int vintFK)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.DeleteByFKPay(vintFK);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            return blnReturn;
        }

        /// <summary>
        /// Same foreign-key delete keyed on the employee key, through DeleteByFKEmployee.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool blnReturn = true;
            clsDALTempPayslipDeductions objDALTempPayslipDeductions = new clsDALTempPayslipDeductions();
            try
            {
                blnReturn = objDALTempPayslipDeductions.DeleteByFKEmployee(vintFK);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                blnReturn = false;
                throw err;
            }
            catch (Exception err)
            {
                blnReturn = false;
                throw err;
            }
            // Returns DeleteByFKEmployee's result as is; failures in that call arrive as
            // exceptions, not as false.
            return blnReturn;
        }

        #endregion

    }
}
