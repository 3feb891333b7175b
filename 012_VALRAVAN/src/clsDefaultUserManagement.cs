/*
 * Sits between callers and the data-access class for default user-management rows, and takes both
 * typed dataset rows and plain DefaultUserManagement objects. Reads and deletes go straight to a
 * new clsDALDefaultUserManagement. Inserts and updates first run the row through
 * clsDefaultUserManagementValidate and reach the data layer only when it returns true. SaveRow
 * picks insert or update from the primary key, so callers need not know whether a row already
 * exists. Overloads that take a SqlConnection and SqlTransaction pass them down unchanged, so the
 * caller can put several writes in one transaction. The class keeps no state between calls.
 */
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace VALRAVAN
{
    /// <summary>
    /// Has no fields: each method creates its own data-access and validator objects, so one
    /// instance can be reused or shared without carrying anything from one call to the next.
    /// </summary>
    public class clsDefaultUserManagement
    {
        #region Public Methods

        /// <summary>
        /// Resets a row to a neutral starting state before a caller fills it in. Every permission
        /// flag is set to false and the previous-year link is set to 0. The primary key and any
        /// columns not listed here are left unchanged. The row is passed by reference, but the
        /// method only writes its columns and never replaces the caller's variable. It returns
        /// true, or it throws.
        /// </summary>
        public bool SetRowDefaults(ref dstDefaultUserManagement.tblDefaultUserManagementRow rdrDefaultUserManagement)
        {
            bool blnSuccessful = true;

            try
            {
                // All of these flags start false, so a new row grants nothing until the caller
                // turns a permission on.
                rdrDefaultUserManagement.blnChangeEmployee = false;
                rdrDefaultUserManagement.blnDeleteEmployee = false;
                rdrDefaultUserManagement.blnViewEmployee = false;
                rdrDefaultUserManagement.blnBackProcessEmployee = false;
                rdrDefaultUserManagement.blnViewCompany = false;
                rdrDefaultUserManagement.blnChangeCompany = false;
                rdrDefaultUserManagement.blnFBI = false;
                rdrDefaultUserManagement.blnSupervisor = false;
                rdrDefaultUserManagement.blnAllowPayrollMode = false;
                rdrDefaultUserManagement.blnShowReportSelection = false;
                rdrDefaultUserManagement.blnCreateCompanies = false;
                rdrDefaultUserManagement.blnBackupAllowed = false;
                rdrDefaultUserManagement.blnHideBulletinMsg = false;
                // A value of 0 stands for no linked previous-year row. It also keeps this column
                // from being left unset on a new typed row.
                rdrDefaultUserManagement.lngFKDefaultUserManagementPreviousYear = 0;
                rdrDefaultUserManagement.blnProcessPortalUpdates = false;

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            // A false result from these methods can only come from a lower layer or from failed
            // validation, never from an exception being swallowed here.
            return blnSuccessful;
        }

        /// <summary>
        /// Loads the row with primary key vintPK into the caller's typed table. The data layer
        /// fills it through the ref parameter. Its boolean result is returned as is, and this
        /// method neither reads nor changes it.
        /// </summary>
        public bool GetDefaultUserManagementRow(int vintPK, ref dstDefaultUserManagement.tblDefaultUserManagementDataTable rdtDefaultUserManagement)
        {
            bool blnSuccessful = true;
            // A new data-access object for each call means no connection or cached state is kept
            // in this class between calls.
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.SelectRow(vintPK, ref rdtDefaultUserManagement);

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Same lookup as the overload above, but the data layer fills a list of
        /// DefaultUserManagement objects instead of a typed DataTable.
        /// </summary>
        public bool GetDefaultUserManagementRow(int vintPK, ref List<DefaultUserManagement> rlsDefaultUserManagement)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.SelectRow(vintPK, ref rlsDefaultUserManagement);

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Fetches every row into the typed table through the data layer's SelectRows. No filter or
        /// paging is applied at this level.
        /// </summary>
        public bool GetDefaultUserManagementRows(ref dstDefaultUserManagement.tblDefaultUserManagementDataTable rdtDefaultUserManagement)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.SelectRows(ref rdtDefaultUserManagement);

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// List form of the unfiltered fetch. The data layer fills the caller's list through the
        /// ref parameter.
        /// </summary>
        public bool GetDefaultUserManagementRows(ref List<DefaultUserManagement> rlsDefaultUserManagement)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.SelectRows(ref rlsDefaultUserManagement);

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Deletes the row with key vintPK. This class runs no validation or dependency check
        /// first, so any such rule must sit in the data layer or the database.
        /// </summary>
        public bool DeleteDefaultUserManagementRow(int vintPK)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.DeleteRow(vintPK);
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Deletes all rows through the data layer, with no filter or confirmation at this level.
        /// Use it with care.
        /// </summary>
        public bool DeleteDefaultUserManagementRows()
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.DeleteRows();
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Validates the row, then inserts it in the data layer's own connection scope. On success,
        /// rintPKRowJustInserted receives the new key from the data layer. If validation fails, no
        /// insert is attempted and the method returns false. The key variable then keeps whatever
        /// value the caller gave it.
        /// </summary>
        public bool InsertRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                // The validator receives the message list by reference. The caller should read
                // that list when this returns false, since a false here means validation stopped
                // the write and no exception was thrown.
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vdrDefaultUserManagement, ref rlsBLLMessage))
                {

                    // Runs only after validation has passed, and the data layer's result becomes
                    // the return value.
                    blnSuccessful = clsDALDefaultUserManagement.InsertRow(vdrDefaultUserManagement, ref rintPKRowJustInserted);}
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the validated insert: it checks with the object overload of the
        /// validator, then inserts through the data layer's object overload.
        /// </summary>
        public bool InsertRow(DefaultUserManagement vobjDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vobjDefaultUserManagement, ref rlsBLLMessage))
                {

                    blnSuccessful = clsDALDefaultUserManagement.InsertRow(vobjDefaultUserManagement, ref rintPKRowJustInserted);
                }
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Validated insert that joins a transaction the caller owns. The connection and
        /// transaction are only passed through. This class does not open, commit, roll back or
        /// dispose them, so the caller must do so whether the result is true, false or an
        /// exception.
        /// </summary>
        public bool InsertRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vdrDefaultUserManagement, ref rlsBLLMessage))
                {

                    // The ref connection and transaction go down unchanged, so the insert runs
                    // inside the caller's transaction and sees its other uncommitted writes.
                    blnSuccessful = clsDALDefaultUserManagement.InsertRow(vdrDefaultUserManagement, ref rintPKRowJustInserted, ref rcnn, ref rtrn);}
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the transactional insert. Validation happens before any use of the
        /// caller's connection, so a failed check leaves the transaction untouched by this call.
        /// </summary>
        public bool InsertRow(DefaultUserManagement vobjDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vobjDefaultUserManagement, ref rlsBLLMessage))
                {

                    blnSuccessful = clsDALDefaultUserManagement.InsertRow(vobjDefaultUserManagement, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Validates, then updates the existing row in the data layer's own connection scope. The
        /// row is located by data held in the row itself, since no separate key is passed. A failed
        /// validation returns false with no update attempted.
        /// </summary>
        public bool UpdateRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vdrDefaultUserManagement, ref rlsBLLMessage))
                {

                    // Only validated rows reach the update, and its result is passed back
                    // unchanged.
                    blnSuccessful = clsDALDefaultUserManagement.UpdateRow(vdrDefaultUserManagement);}
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the validated update, using the object overloads of both the validator
        /// and the data layer.
        /// </summary>
        public bool UpdateRow(DefaultUserManagement vobjDefaultUserManagement, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vobjDefaultUserManagement, ref rlsBLLMessage))
                {

                    blnSuccessful = clsDALDefaultUserManagement.UpdateRow(vobjDefaultUserManagement);
                }
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Validated update inside the caller's connection and transaction. As with the
        /// transactional insert, the caller must decide whether to commit or roll back, even when
        /// this returns false.
        /// </summary>
        public bool UpdateRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vdrDefaultUserManagement, ref rlsBLLMessage))
                {

                    blnSuccessful = clsDALDefaultUserManagement.UpdateRow(vdrDefaultUserManagement, ref rcnn, ref rtrn);}
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the transactional update, passing the caller's connection and transaction
        /// through unchanged.
        /// </summary>
        public bool UpdateRow(DefaultUserManagement vobjDefaultUserManagement, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();
            clsDefaultUserManagementValidate clsDefaultUserManagementValidate = new clsDefaultUserManagementValidate();

            try
            {
                if (clsDefaultUserManagementValidate.ValidateDefaultUserManagement(vobjDefaultUserManagement, ref rlsBLLMessage))
                {

                    blnSuccessful = clsDALDefaultUserManagement.UpdateRow(vobjDefaultUserManagement, ref rcnn, ref rtrn);
                }
                else
                { blnSuccessful = false; }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Chooses insert or update from the primary key, so the same call works for new and
        /// existing rows. For example, a key of 17 routes to UpdateRow, and rintPKRowJustInserted
        /// is left unchanged. A key of 0 routes to InsertRow, which sets it to the new key. Both
        /// paths validate first and add to the same message list.
        /// </summary>
        public bool SaveRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            try
            {
                // Any key above zero counts as an existing row. Zero or a negative key is treated
                // as new and inserted, so an unsaved row must not carry a positive key.
                if (vdrDefaultUserManagement.lngPKDefaultUserManagement > 0)
                {
                    blnSuccessful = UpdateRow(vdrDefaultUserManagement, ref rlsBLLMessage);
                }
                else
                {
                    // Only this branch can change the key parameter, so after an update the caller
                    // should keep using the row's own key.
                    blnSuccessful = InsertRow(vdrDefaultUserManagement, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the insert-or-update choice, using the same greater-than-zero key test on
        /// the object's property.
        /// </summary>
        public bool SaveRow(DefaultUserManagement vobjDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true;

            try
            {
                if (vobjDefaultUserManagement.lngPKDefaultUserManagement > 0)
                {
                    blnSuccessful = UpdateRow(vobjDefaultUserManagement, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccessful = InsertRow(vobjDefaultUserManagement, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Transactional form of SaveRow. Both branches call the overloads that take the caller's
        /// connection and transaction, so an insert and an update are handled alike inside one
        /// transaction.
        /// </summary>
        public bool SaveRow(dstDefaultUserManagement.tblDefaultUserManagementRow vdrDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            try
            {
                if (vdrDefaultUserManagement.lngPKDefaultUserManagement > 0)
                {
                    // An existing key sends the row to the transactional UpdateRow, which
                    // validates before it touches the connection.
                    blnSuccessful = UpdateRow(vdrDefaultUserManagement, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = InsertRow(vdrDefaultUserManagement, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Object form of the transactional save, with the same branch on the key and the same
        /// pass-through of the connection and transaction.
        /// </summary>
        public bool SaveRow(DefaultUserManagement vobjDefaultUserManagement, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;

            try
            {
                if (vobjDefaultUserManagement.lngPKDefaultUserManagement > 0)
                {
                    blnSuccessful = UpdateRow(vobjDefaultUserManagement, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = InsertRow(vobjDefaultUserManagement, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;

        }

        /// <summary>
        /// Fills the typed table with the rows whose previous-year link equals vintFK. The FK value
        /// SetRowDefaults writes is 0, so rows never linked would be matched by passing 0.
        /// </summary>
        public bool GetRowsByFKDefaultUserManagementPreviousYear(int vintFK, ref dstDefaultUserManagement.tblDefaultUserManagementDataTable rdtDefaultUserManagement)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                blnSuccessful = clsDALDefaultUserManagement.SelectByFKDefaultUserManagementPreviousYear(vintFK, ref rdtDefaultUserManagement);

            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        /// <summary>
        /// Deletes every row whose previous-year link equals vintFK, with no validation at this
        /// level. It may remove more than one row, and it is the bulk counterpart of
        /// DeleteDefaultUserManagementRow.
        /// </summary>
        public bool DeleteRowsByFKDefaultUserManagementPreviousYear(int vintFK)
        {
            bool blnSuccessful = true;
            clsDALDefaultUserManagement clsDALDefaultUserManagement = new clsDALDefaultUserManagement();

            try
            {
                // The data layer's result is returned unchanged, so a false reflects whatever that
                // layer reports for this delete.
                blnSuccessful = clsDALDefaultUserManagement.DeleteByFKDefaultUserManagementPreviousYear(vintFK);
            }
            catch (SqlException sqlerr)
            {
                blnSuccessful = false;
                throw sqlerr;
            }
            catch (Exception generr)
            {
                blnSuccessful = false;
                throw generr;
            }

            return blnSuccessful;
        }

        #endregion
    }
}
