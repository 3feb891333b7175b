/*
 * Validates audit records and passes reads, writes and deletes through to clsDALAudit, in a
 * business layer that sits above the data access class. Most operations come in two forms: one for
 * a typed dstAudit.tblAuditRow or table and one for an Audit object or list. Inserts, updates and
 * saves can also take a caller-owned SqlConnection and SqlTransaction. SaveRow picks update or
 * insert from the primary key, and InsertRow and UpdateRow run clsAuditValidate before touching
 * the database. CreateAudit stamps a new row with the current time and saves it, and
 * CreateAuditForEachEmailRecipient writes one such audit per recipient in a semicolon-separated
 * list. The class has no fields and every method creates its own data and validation objects, so
 * no state carries from one call to the next.
 */
#region

using System;
using System.Collections.Generic;
using System.Linq;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using GalneRen.Generic;
using GalneRen.Generic.Constants;

#endregion

namespace VALRAVAN
{
    /// <summary>
    /// Holds no fields, so any instance behaves the same. This is why CreateAudit can create a
    /// fresh clsAudit for each save without losing anything.
    /// </summary>
    public class clsAudit
    {
        #region defaults

        /// <summary>
        /// Puts neutral values into every column except the primary key: zero foreign keys, empty
        /// strings, the shared default date from clsDefaultColumnValues and processing off.
        /// lngPKAudit is left as it was, so a row that already has a key still takes the update
        /// branch of SaveRow after this runs. The row is passed by ref and changed in place.
        /// </summary>
        public bool SetRowDefaults(ref dstAudit.tblAuditRow rdrAudit)
        {
            // This flag becomes false only inside the catch blocks, and both of them rethrow. The
            // caller therefore gets either true or an exception.
            bool blnSucceeded = true;
            try
            {
                // Set the Default Values - STARTS  
                rdrAudit.lngFKCompany = 0;
                rdrAudit.lngFKEmployee = 0;
                // The date and time columns both get the shared default constant, not the current
                // moment. Real timestamps are set only in CreateAudit.
                rdrAudit.dtmDateChanged = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrAudit.dtmTimeChanged = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrAudit.strChangeDescription = "";
                rdrAudit.strOldValue = "";
                rdrAudit.strNewValue = "";
                rdrAudit.blnProcessing = false;
                // The previous-year link gets the same zero as the other foreign keys. CreateAudit
                // never assigns this column, so rows it builds keep whatever the new table row
                // holds.
                rdrAudit.lngFKAuditPreviousYear = 0;
                // Set the Default Values - ENDS  
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion defaults

        #region SELECT

        /// <summary>
        /// Loads the audit row with primary key vintPK into the caller's typed table. The boolean
        /// returned is the one the data layer reports.
        /// </summary>
        public bool GetAuditRow(int vintPK, ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                // The table goes by ref, so the data layer can fill or replace it. The caller's
                // variable shows that result after the call.
                blnSucceeded = objclsDALAudit.SelectRow(vintPK, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Same primary-key lookup as the table overload, but the result arrives as Audit objects
        /// in rlsAudit.
        /// </summary>
        public bool GetAuditRow(int vintPK, ref List<Audit> rlsAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectRow(vintPK, ref rlsAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Loads every audit row, with no key or company filter, into the caller's typed table.
        /// </summary>
        public bool GetAuditRows(ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectRows(ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Loads every audit row as Audit objects into the caller's list, again with no filter.
        /// </summary>
        public bool GetAuditRows(ref List<Audit> rlsAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectRows(ref rlsAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region DELETE

        /// <summary>
        /// Deletes by primary key. Unlike inserts and updates, there is no validation step before
        /// the data layer is called.
        /// </summary>
        public bool DeleteAuditRow(int vintPK)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }


        /// <summary>
        /// Takes no arguments and calls the data layer's DeleteRows. Nothing in this method narrows
        /// which rows are removed.
        /// </summary>
        public bool DeleteAuditRows()
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region INSERT

        /// <summary>
        /// Validation runs before the insert, so a row that fails ValidateAudit never reaches
        /// clsDALAudit. In that case the method returns false, the reasons are in rlsBLLMessage,
        /// and this method does not write rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                // ValidateAudit gets the message list by ref, and its boolean alone decides
                // whether the data layer is called.
                if (objclsAuditValidate.ValidateAudit(vdrAudit, ref rlsBLLMessage))
                {
                    // The key argument is handed on by ref. Any new primary key in
                    // rintPKRowJustInserted comes from the data layer's InsertRow.
                    blnSucceeded = objclsDALAudit.InsertRow(vdrAudit, ref rintPKRowJustInserted);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Same validate-then-insert order as the row overload, applied to an Audit object.
        /// </summary>
        public bool InsertRow(Audit vobjAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vobjAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.InsertRow(vobjAudit, ref rintPKRowJustInserted);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion INSERT

        /// <summary>
        /// The connection and transaction come from the caller and go straight to the data layer by
        /// ref. This class never opens, commits or rolls them back, so the caller must finish the
        /// transaction. If validation fails, the transaction is not touched here.
        /// </summary>
        public bool InsertRow(dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vdrAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.InsertRow(vdrAudit, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Audit-object form of the transactional insert: validate first, then insert on the
        /// caller's connection and transaction.
        /// </summary>
        public bool InsertRow(Audit vobjAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vobjAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.InsertRow(vobjAudit, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #region UPDATE

        /// <summary>
        /// Validates, then updates the existing row that the row's own key identifies. No key is
        /// passed back, and an update is never turned into an insert here.
        /// </summary>
        public bool UpdateRow(dstAudit.tblAuditRow vdrAudit, ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vdrAudit, ref rlsBLLMessage))
                {
                    // This method does no key check of its own. SaveRow sends rows here only when
                    // lngPKAudit is greater than zero.
                    blnSucceeded = objclsDALAudit.UpdateRow(vdrAudit);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Audit-object form of the validated update, with the same rule that a failed validation
        /// means no database call and a false result.
        /// </summary>
        public bool UpdateRow(Audit vobjAudit, ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vobjAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.UpdateRow(vobjAudit);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Transactional update. The caller's connection and transaction pass through unchanged, so
        /// this update can share one unit of work with other statements.
        /// </summary>
        public bool UpdateRow(dstAudit.tblAuditRow vdrAudit, ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vdrAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.UpdateRow(vdrAudit, ref rcnn, ref rtrn);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Audit-object form of the transactional update. Validation failure returns false without
        /// using the transaction.
        /// </summary>
        public bool UpdateRow(Audit vobjAudit, ref List<clsBLLMessage> rlsBLLMessage,
            ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            var objclsAuditValidate = new clsAuditValidate();
            try
            {
                if (objclsAuditValidate.ValidateAudit(vobjAudit, ref rlsBLLMessage))
                {
                    blnSucceeded = objclsDALAudit.UpdateRow(vobjAudit, ref rcnn, ref rtrn);
                }
                else
                {
                    //Invalid object to save 
                    blnSucceeded = false;
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region SAVE

        /// <summary>
        /// Chooses update or insert from lngPKAudit. For example, 57 goes to UpdateRow, while 0 or
        /// any negative value goes to InsertRow, because only values above zero count as existing
        /// rows.
        /// </summary>
        public bool SaveRow(dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            try
            {
                // The strict greater-than test is the only rule that separates new rows from
                // stored ones in this class.
                if (vdrAudit.lngPKAudit > 0)
                {
                    blnSucceeded = UpdateRow(vdrAudit, ref rlsBLLMessage);
                }
                else
                {
                    // Only this branch passes rintPKRowJustInserted on. After an update, the
                    // caller's value stays as it was given.
                    blnSucceeded = InsertRow(vdrAudit, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Same key-based routing as the row overload, reading lngPKAudit from the Audit object.
        /// </summary>
        public bool SaveRow(Audit vobjAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            var blnSucceeded = true;
            try
            {
                if (vobjAudit.lngPKAudit > 0)
                {
                    blnSucceeded = UpdateRow(vobjAudit, ref rlsBLLMessage);
                }
                else
                {
                    blnSucceeded = InsertRow(vobjAudit, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Same routing as the plain SaveRow. Both branches carry the caller's connection and
        /// transaction, so a save can join work already in progress.
        /// </summary>
        public bool SaveRow(dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            try
            {
                if (vdrAudit.lngPKAudit > 0)
                {
                    blnSucceeded = UpdateRow(vdrAudit, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSucceeded = InsertRow(vdrAudit, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Audit-object form of the transactional save: an update when lngPKAudit is above zero,
        /// otherwise an insert that can return the new key.
        /// </summary>
        public bool SaveRow(Audit vobjAudit, ref int rintPKRowJustInserted,
            ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn,
            ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            var blnSucceeded = true;
            try
            {
                if (vobjAudit.lngPKAudit > 0)
                {
                    blnSucceeded = UpdateRow(vobjAudit, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSucceeded = InsertRow(vobjAudit, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region SELECTROWSBY

        /// <summary>
        /// Loads all audit rows whose company foreign key equals vintFK into the caller's table.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectByFKCompany(vintFK, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Loads all audit rows whose employee foreign key equals vintFK.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectByFKEmployee(vintFK, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Loads all audit rows whose previous-year audit link equals vintFK.
        /// </summary>
        public bool GetRowsByFKAuditPreviousYear(int vintFK, ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectByFKAuditPreviousYear(vintFK, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region DELETEROWSBY

        /// <summary>
        /// Deletes every audit row for the company key vintFK. As with the other deletes, there is
        /// no validation first.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Deletes every audit row linked to the employee key vintFK.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.DeleteByFKEmployee(vintFK);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Deletes every audit row whose previous-year link equals vintFK.
        /// </summary>
        public bool DeleteRowsByFKAuditPreviousYear(int vintFK)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.DeleteByFKAuditPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region $Selectby$Wherestrchangedescription$

        /// <summary>
        /// Exact match on the change description, limited to one company key. The comparison itself
        /// is done in the data layer.
        /// </summary>
        public bool GetAuditByFKCompanyWherestrChangeDescriptionEqualsRows(int vintFK, String vstrChangeDescription,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWherestrChangeDescriptionEquals(vintFK, vstrChangeDescription,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Prefix match on the change description within one company. vstrChangeDescription is
        /// passed unchanged, so any wildcard handling belongs to the data layer.
        /// </summary>
        public bool GetAuditByFKCompanyWherestrChangeDescriptionStartswithRows(int vintFK, String vstrChangeDescription,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWherestrChangeDescriptionStartswith(vintFK,
                        vstrChangeDescription, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Substring match on the change description within one company. The search text is
        /// forwarded as given.
        /// </summary>
        public bool GetAuditByFKCompanyWherestrChangeDescriptionContainsRows(int vintFK, String vstrChangeDescription,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWherestrChangeDescriptionContains(vintFK, vstrChangeDescription,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Suffix match on the change description within one company, with the same pass-through of
        /// the search text.
        /// </summary>
        public bool GetAuditByFKCompanyWherestrChangeDescriptionEndswithRows(int vintFK, String vstrChangeDescription,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWherestrChangeDescriptionEndswith(vintFK, vstrChangeDescription,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region $Selectby$Where$blnprocessing$

        /// <summary>
        /// Forwards both the company key and vblnProcessing unchanged to the data layer's
        /// processing-true query.
        /// </summary>
        public bool GetAuditByFKCompanyWhereblnProcessingTrueRows(int vintFK, Boolean vblnProcessing,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWhereblnProcessingTrue(vintFK, vblnProcessing, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Forwards the company key and vblnProcessing to the processing-false query. Any filtering
        /// happens in the data layer.
        /// </summary>
        public bool GetAuditByFKCompanyWhereblnProcessingFalseRows(int vintFK, Boolean vblnProcessing,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWhereblnProcessingFalse(vintFK, vblnProcessing, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region $Selectby$Wheredtmdatechanged$

        // Select by Date
        public bool GetAuditByFKCompanyWheredtmDateChangedEqualsRows(int vintFK, DateTime vdtmDateChanged,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            // Only vdtmDateChanged is sent for the equality test. Whether its time part matters is
            // up to the data layer's query.
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedEquals(vintFK, vdtmDateChanged,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }


        /// <summary>
        /// Strictly-later date filter for one company. The boundary date is forwarded as given.
        /// </summary>
        public bool GetAuditByFKCompanyWheredtmDateChangedGreaterthanRows(int vintFK, DateTime vdtmDateChanged,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedGreaterthan(vintFK, vdtmDateChanged,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Inclusive lower bound on the change date for one company.
        /// </summary>
        public bool GetAuditByFKCompanyWheredtmDateChangedGreaterthanorequaltoRows(int vintFK, DateTime vdtmDateChanged,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto(vintFK,
                        vdtmDateChanged, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Strictly-earlier date filter for one company.
        /// </summary>
        public bool GetAuditByFKCompanyWheredtmDateChangedLessthanRows(int vintFK, DateTime vdtmDateChanged,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedLessthan(vintFK, vdtmDateChanged,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// Inclusive upper bound on the change date for one company.
        /// </summary>
        public bool GetAuditByFKCompanyWheredtmDateChangedLessthanorequaltoRows(int vintFK, DateTime vdtmDateChanged,
            ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto(vintFK, vdtmDateChanged,
                        ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        /// <summary>
        /// The from and to dates are forwarded in that order. This method does not check that from
        /// is not after to, so a reversed range reaches the data layer as it is.
        /// </summary>
        public bool GetAuditByFKCompanyWheredtmDateChangedBetweenRows(int vintFK, DateTime vdtmDateChangedFrom,
            DateTime vdtmDateChangedTo, ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded =
                    objclsDALAudit.SelectAuditByFKCompanyWheredtmDateChangedBetween(vintFK, vdtmDateChangedFrom,
                        vdtmDateChangedTo, ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region $Selectby$Where$blnprocessing$

        /// <summary>
        /// Has no company key, so it returns processing-flagged rows across all companies.
        /// </summary>
        public bool GetAuditWhereblnProcessingTrueRows(ref dstAudit.tblAuditDataTable rdtAudit)
        {
            var blnSucceeded = true;
            var objclsDALAudit = new clsDALAudit();
            try
            {
                blnSucceeded = objclsDALAudit.SelectAuditWhereblnProcessingTrue(ref rdtAudit);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }
            return blnSucceeded;
        }

        #endregion

        #region CreateAudit

        /// <summary>
        /// Writes one audit per recipient and returns nothing. Each CreateAudit call gets the same
        /// rlsBLLError list, so any messages from all recipients end up in the caller's one list.
        /// </summary>
        public void CreateAuditForEachEmailRecipient(int vintPKEmployee, int vintPKCompany, String vstrChangeDescription,
            String vstrRecipient, String vstrOldValue, String vstrNewValue, Boolean vblnProcessing, ref List<clsBLLMessage> rlsBLLError)
        {
            // Returns without writing anything or adding messages in these cases: any string
            // argument is null, the recipient or description is empty, or the company key is zero.
            // An employee key of zero and empty old or new values are still accepted.
            if ((vstrRecipient == null) || (vstrChangeDescription == null) || (vstrOldValue == null) ||
                (vstrNewValue == null)
                || vstrRecipient == "" || vintPKCompany == 0 || (vstrChangeDescription == ""))
            {
                // drop out
            }
            else
            {
                List<String> lsListOfRecipient = new List<string>();
                String strRecipient = "";
                // For example, "alpha; beta;;" splits on ';' into "alpha", " beta", "" and "".
                // After spaces are removed, this yields two audits and skips the two empty
                // entries.
                lsListOfRecipient = vstrRecipient.Split(';').ToList();
                foreach (String vstrRec in lsListOfRecipient)
                {
                    // Replace removes every space, not just leading and trailing ones. A recipient
                    // written as "al pha" is therefore stored as "alpha".
                    strRecipient = vstrRec.Replace(" ", "");
                    if (strRecipient != "")
                    {
                        // The char ' ' joins the description and recipient into one string. For
                        // example, "Sent" and "beta" become "Sent beta", and each recipient gets
                        // its own row.
                        CreateAudit(vintPKEmployee, vintPKCompany, (vstrChangeDescription + ' ' + strRecipient),
                            vstrOldValue, vstrNewValue, vblnProcessing, ref rlsBLLError);
                    }
                }
            }
        }

        /// <summary>
        /// Builds a fresh audit row from the arguments, stamps it with the current time and saves
        /// it through SaveRow. The caller sees only the boolean result.
        /// </summary>
        public bool CreateAudit(int vintPKEmployee, int vintPKCompany, String vstrChangeDescription,
            String vstrOldValue,
            String vstrNewValue, Boolean vblnProcessing, ref clsMessage robjMessage)
        {
            var blnSucceeded = true;
            var lsBLLMessage = new List<clsBLLMessage>();
            // A separate clsAudit runs the save. Because the class holds no state, this behaves
            // the same as calling SaveRow on the current instance.
            var objclsAudit = new clsAudit();
            var vdtAudit = new dstAudit.tblAuditDataTable();
            // The row's primary key is never assigned here. Which SaveRow branch runs therefore
            // depends on the value the new table row holds for lngPKAudit.
            int vintPKAudit = 0;
            try
            {
                // Create a new row and assign the values given in parameters
                var vdrAudit = (dstAudit.tblAuditRow) vdtAudit.NewRow();
                // NewRow gives a row shaped by the table's schema. Every column that matters for
                // validation is then filled from the arguments.
                vdrAudit.lngFKCompany = vintPKCompany;
                vdrAudit.lngFKEmployee = vintPKEmployee;
                vdrAudit.strChangeDescription = vstrChangeDescription;
                // DateTime.Now is read separately for the date and the time column, so the two
                // values come from two reads of the clock.
                vdrAudit.dtmDateChanged = DateTime.Now;
                vdrAudit.dtmTimeChanged = DateTime.Now;
                vdrAudit.strOldValue = vstrOldValue;
                vdrAudit.strNewValue = vstrNewValue;
                // SaveRow runs ValidateAudit on insert and on update, so no separate validation is
                // needed before this save.
                vdrAudit.blnProcessing = vblnProcessing;


                // Execute the Save
                // The validation is done in the SaveRow function
                blnSucceeded = objclsAudit.SaveRow(vdrAudit, ref vintPKAudit, ref lsBLLMessage);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }

            // Return the result
            return blnSucceeded;
        }

        /// <summary>
        /// Does the same as the overload above, but validation messages from SaveRow go into the
        /// caller's lsBLLMessage. This is the form CreateAuditForEachEmailRecipient calls.
        /// </summary>
        public bool CreateAudit(int vintPKEmployee, int vintPKCompany, String vstrChangeDescription,
            String vstrOldValue,
            String vstrNewValue, Boolean vblnProcessing, ref List<clsBLLMessage> lsBLLMessage)
        {
            var blnSucceeded = true;
            var objclsAudit = new clsAudit();
            var vdtAudit = new dstAudit.tblAuditDataTable();
            // vintPKAudit only receives the key if SaveRow takes the insert branch. It stays local
            // to this method.
            int vintPKAudit = 0;
            try
            {
                // Create a new row and assign the values given in parameters
                var vdrAudit = (dstAudit.tblAuditRow) vdtAudit.NewRow();
                vdrAudit.lngFKCompany = vintPKCompany;
                vdrAudit.lngFKEmployee = vintPKEmployee;
                vdrAudit.strChangeDescription = vstrChangeDescription;
                // As in the other overload, the date and time columns each take their own reading
                // of the current clock.
                vdrAudit.dtmDateChanged = DateTime.Now;
                vdrAudit.dtmTimeChanged = DateTime.Now;
                vdrAudit.strOldValue = vstrOldValue;
                vdrAudit.strNewValue = vstrNewValue;
                vdrAudit.blnProcessing = vblnProcessing;

                // Execute the Save
                // The validation is done in the SaveRow function
                blnSucceeded = objclsAudit.SaveRow(vdrAudit, ref vintPKAudit, ref lsBLLMessage);
            }
            catch (System.Data.SqlClient.SqlException vobjSQLException)
            {
                blnSucceeded = false;
                throw vobjSQLException;
            }
            catch (Exception vobjException)
            {
                blnSucceeded = false;
                throw vobjException;
            }

            // Return the result
            return blnSucceeded;
        }

        #endregion
    }
}
