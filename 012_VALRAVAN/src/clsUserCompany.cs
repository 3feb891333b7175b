/*
 * Wraps the data-access calls for user-to-company link rows, which carry six permission flags per
 * user and company. Each public method builds a fresh clsDALUserCompany and hands back the DAL's
 * boolean. Write methods first run clsUserCompanyValidate and skip the DAL when validation fails.
 * Most operations come as a typed dataset row or table overload and an objUserCompany overload,
 * and writes also have variants that carry the caller's SqlConnection and SqlTransaction. The
 * additional methods seed one row per user for a company and read single permission flags back.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using dstUserCompany = IXVENOR.Datasets.Standard.dstUserCompany;
using tblUserCompany = IXVENOR.Datasets.Standard.dstUserCompany.tblUserCompanyDataTable;
using rowUserCompany = IXVENOR.Datasets.Standard.dstUserCompany.tblUserCompanyRow;
using objUserCompany = IXVENOR.Lists.Table.UserCompany;

namespace VALRAVAN
{
    /// <summary>
    /// Holds no fields, so instances keep nothing between calls and any number of them can be
    /// created, as CreateUserCompanyDefaultRows does for its inserts.
    /// </summary>
    public class clsUserCompany
    {
        #region Row
        /// <summary>
        /// Clears a row to its unset state: the three foreign keys and the two lngRTIAction fields
        /// become zero and all six permission flags become false. The primary key column is not
        /// written, so a later SaveRow still chooses update or insert from whatever key the row
        /// already held.
        /// </summary>
        public bool SetRowDefaults(ref rowUserCompany rdrUserCompany)
        {
            // Stays true unless an assignment throws, and both catch blocks rethrow, so a caller
            // gets either true or an exception.
            bool blnReturn = true;

            try
            {
                // Zero is the value this method uses for every foreign key it resets, including
                // the previous-year link below.
                rdrUserCompany.lngFKUser = 0;
                rdrUserCompany.lngFKCompany = 0;
                // All permission flags start false, so a row built only from these defaults grants
                // no view, edit, delete or back-process rights.
                rdrUserCompany.blnEmployeeView = false;
                rdrUserCompany.blnEmployeeEdit = false;
                rdrUserCompany.blnEmployeeBackProcess = false;
                rdrUserCompany.blnEmployeeDelete = false;
                rdrUserCompany.blnCompanyView = false;
                rdrUserCompany.blnCompanyEdit = false;
                rdrUserCompany.lngRTIActionAfterPayslip = 0;
                rdrUserCompany.lngRTIActionAfterP32 = 0;
                rdrUserCompany.lngFKUserCompanyPreviousYear = 0;
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Loads the row with primary key vintPK into the caller's typed table by calling the DAL's
        /// SelectRow. The DAL's boolean comes back unchanged, and any exception it raises is
        /// rethrown rather than turned into false.
        /// </summary>
        public bool GetUserCompanyRow(int vintPK, ref tblUserCompany rdtUserCompany)
        {
            bool blnReturn = true;
            // A new DAL object is made on every call, so nothing is shared between calls or
            // threads at this layer.
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            
            try
            {
                blnReturn = objDALUserCompany.SelectRow(vintPK, ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Same primary key lookup as the table overload, but the result arrives as objUserCompany
        /// items. The list is passed by ref, so the DAL can fill it or replace it.
        /// </summary>
        public bool GetUserCompanyRow(int vintPK, ref List<objUserCompany> rlsUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectRow(vintPK, ref rlsUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Asks the DAL for rows with no key or filter supplied from this layer and returns its
        /// boolean.
        /// </summary>
        public bool GetUserCompanyRows(ref tblUserCompany rdtUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectRows(ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// List form of the unfiltered read. The caller's list reference is handed to the DAL as
        /// is.
        /// </summary>
        public bool GetUserCompanyRows(ref List<objUserCompany> rlsUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectRows(ref rlsUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Deletes by primary key through the DAL. No validation runs and this layer makes no check
        /// for rows that point at this one through lngFKUserCompanyPreviousYear.
        /// </summary>
        public bool DeleteUserCompanyRow(int vintPK)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Calls the DAL's DeleteRows with no argument, so no key or filter is supplied from here.
        /// The DAL's boolean is returned as is.
        /// </summary>
        public bool DeleteUserCompanyRows()
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Validates first and inserts only if clsUserCompanyValidate accepts the row. On rejection
        /// the DAL is never called and false is returned, while anything the validator added stays
        /// in the caller's list because it is passed by ref. On success rintPKRowJustInserted holds
        /// whatever key the DAL writes back.
        /// </summary>
        public bool InsertRow(rowUserCompany vdrUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            // A fresh validator per call, made the same way as the DAL object.
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();

            try
            {
                // Validation gates the write: when this is false nothing reaches the database.
                if (objValidate.ValidateUserCompany(vdrUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.InsertRow(vdrUserCompany, ref rintPKRowJustInserted);                    
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// objUserCompany counterpart of the row insert, with the same validate-then-insert order
        /// and the same key output.
        /// </summary>
        public bool InsertRow(objUserCompany vobjUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();
            
            try
            {
                if (objValidate.ValidateUserCompany(vobjUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.InsertRow(vobjUserCompany, ref rintPKRowJustInserted);                    
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        //NOTE: Transactions
        public bool InsertRow(rowUserCompany vdrUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // This overload hands the caller's connection and transaction to the DAL, so the
            // insert joins work already in progress. Nothing here opens, commits or rolls back, so
            // the caller decides the outcome after this returns, including after a false from
            // validation.
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();

            try
            {
                if (objValidate.ValidateUserCompany(vdrUserCompany, ref rlsBLLMessage))
                {
                    // Connection and transaction go down to the DAL by ref, unchanged.
                    blnReturn = objDALUserCompany.InsertRow(vdrUserCompany, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        //NOTE: Transactions
        public bool InsertRow(objUserCompany vobjUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional insert for an objUserCompany. Validation still runs first, and the
            // caller owns commit and rollback.
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();

            try
            {
                if (objValidate.ValidateUserCompany(vobjUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.InsertRow(vobjUserCompany, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Validates before updating. There is no key output because the row's own primary key
        /// tells the DAL what to change.
        /// </summary>
        public bool UpdateRow(rowUserCompany vdrUserCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();
            
            try
            {
                if (objValidate.ValidateUserCompany(vdrUserCompany, ref rlsBLLMessage))
                {
                    // Only reached when validation passed, so a false from this method can come
                    // from either the validator or the DAL.
                    blnReturn = objDALUserCompany.UpdateRow(vdrUserCompany);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// objUserCompany counterpart of the row update, with the same validate-then-update order.
        /// </summary>
        public bool UpdateRow(objUserCompany vobjUserCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();
            
            try
            {
                if (objValidate.ValidateUserCompany(vobjUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.UpdateRow(vobjUserCompany);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        //NOTE: Transactions
        public bool UpdateRow(rowUserCompany vdrUserCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional update for a typed row. The caller's connection and transaction are
            // passed through and never committed or rolled back here.
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();

            try
            {
                if (objValidate.ValidateUserCompany(vdrUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.UpdateRow(vdrUserCompany, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        //NOTE: Transactions
        public bool UpdateRow(objUserCompany vobjUserCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional update for an objUserCompany. Like the other transactional writes, it
            // leaves commit and rollback to the caller.
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            clsUserCompanyValidate objValidate = new clsUserCompanyValidate();

            try
            {
                if (objValidate.ValidateUserCompany(vobjUserCompany, ref rlsBLLMessage))
                {
                    blnReturn = objDALUserCompany.UpdateRow(vobjUserCompany, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Picks update or insert from the primary key: a value above zero updates, and zero or a
        /// negative value inserts. For example, a row with lngPKUserCompany 15 goes to UpdateRow
        /// and leaves rintPKRowJustInserted as the caller passed it. A row with 0 goes to
        /// InsertRow, which receives that reference to fill. Both paths validate first.
        /// </summary>
        public bool SaveRow(rowUserCompany vdrUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            try
            {
                // Only the sign is tested, so a positive key that matches no stored row still
                // takes the update path.
                if (vdrUserCompany.lngPKUserCompany > 0)
                {
                    blnReturn = UpdateRow(vdrUserCompany, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vdrUserCompany, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Same key rule as the row version: lngPKUserCompany above zero updates and anything else
        /// inserts.
        /// </summary>
        public bool SaveRow(objUserCompany vobjUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            try
            {
                if (vobjUserCompany.lngPKUserCompany > 0)
                {
                    blnReturn = UpdateRow(vobjUserCompany, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = InsertRow(vobjUserCompany, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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

        //NOTE: Transactions
        public bool SaveRow(rowUserCompany vdrUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional form of the save choice. Whichever branch runs uses the caller's
            // connection and transaction, so the caller commits or rolls back the result.
            bool blnReturn = true;

            try
            {
                if (vdrUserCompany.lngPKUserCompany > 0)
                {
                    blnReturn = UpdateRow(vdrUserCompany, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vdrUserCompany, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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

        //NOTE: Transactions
        public bool SaveRow(objUserCompany vobjUserCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional save for an objUserCompany, with the same positive-key rule for
            // choosing update.
            bool blnReturn = true;

            try
            {
                if (vobjUserCompany.lngPKUserCompany > 0)
                {
                    blnReturn = UpdateRow(vobjUserCompany, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = InsertRow(vobjUserCompany, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        #endregion

        #region Foriegn Key
        /// <summary>
        /// Passes the user key to the DAL's SelectByFKUser and fills the caller's table. Unlike the
        /// primary key reads, there is no objUserCompany list overload for this lookup.
        /// </summary>
        public bool GetRowsByFKUser(int vintFK, ref tblUserCompany rdtUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            
            try
            {
                blnReturn = objDALUserCompany.SelectByFKUser(vintFK, ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Passes the company key to the DAL's SelectByFKCompany. The result goes only into a typed
        /// table.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref tblUserCompany rdtUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectByFKCompany(vintFK, ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Reads through SelectByFKUserCompanyPreviousYear, the DAL lookup on the self-referencing
        /// previous-year key.
        /// </summary>
        public bool GetRowsByFKUserCompanyPreviousYear(int vintFK, ref tblUserCompany rdtUserCompany)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectByFKUserCompanyPreviousYear(vintFK, ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Deletes through DeleteByFKUser with the given key. It takes no connection or
        /// transaction, so it cannot join one a caller has open.
        /// </summary>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();
            
            try
            {
                blnReturn = objDALUserCompany.DeleteByFKUser(vintFK);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Deletes through DeleteByFKCompany. It does no validation and joins no transaction, so it
        /// runs on its own as soon as it is called.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Deletes through DeleteByFKUserCompanyPreviousYear, keyed on the previous-year link
        /// rather than on the row's own key.
        /// </summary>
        public bool DeleteRowsByFKUserCompanyPreviousYear(int vintFK)
        {
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.DeleteByFKUserCompanyPreviousYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        
        #endregion

        #region Additional Methods

        /// <summary>
        /// This method will fill and save the default usercompany configuration required to by passed into the
        /// new capabilities for fine tuned security.
        /// </summary>
        /// <param name="vintPKCompany">The FK as an int</param>
        /// <param name="rlsBLLMessage">The list that may contain error messages as a reference list</param>
        /// <param name="rcnn">The db connection as a reference</param>
        /// <param name="rtrnCompany">The current transaction as a reference</param>
        /// <param name="vblnCompanyClientCode">True to give every user full access to the company</param>
        /// <returns>Returns true on success, false on failure</returns>
        public bool CreateUserCompanyDefaultRows(int vintPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnCompany,bool vblnCompanyClientCode)
        {
            //Return flag
            bool blnReturn = true;
            // Receives each inserted key in turn. The value is overwritten on every pass and not
            // read after the loop.
            int intTempKey = 0;

            //Create tables and data objects
            clsUser objUser = new clsUser();
            // Filled with all rows returned by GetUserRows, and one link row is created per row in
            // it.
            dstUser.tblUserDataTable dtUser = new dstUser.tblUserDataTable();
            // Inserts go through a second clsUserCompany instance. Since the class holds no state,
            // this behaves the same as calling this instance.
            clsUserCompany objUserCompany = new VALRAVAN.clsUserCompany();
            // Used as a factory for typed rows through NewRow. The rows it creates are handed to
            // InsertRow and are not added to this table.
            tblUserCompany dtUserCompany = new tblUserCompany();
            rowUserCompany drUserCompany;

            // Supplies the default permissions that non-supervisor users receive.
            clsDefaultUserManagement objDefaultUserManagement = new VALRAVAN.clsDefaultUserManagement();
            dstDefaultUserManagement.tblDefaultUserManagementDataTable tblDefaultUserManagement = new dstDefaultUserManagement.tblDefaultUserManagementDataTable();

            //Total number of new rows: Total Users
            try
            {
                //Get all the users in the system, create a rows for each in relation to the company set up
                blnReturn = objUser.GetUserRows(ref dtUser);
                // Holds the running success state. It starts with the user load result and is
                // combined by AND with every insert result, so one failed read or insert makes the
                // final value false while the loop still tries the remaining users.
                bool blnRowsOk = blnReturn;

                // blnReturn is overwritten by the defaults lookup and only takes the combined
                // value once the loop runs. With no users it therefore returns the result of this
                // call alone.
                blnReturn = objDefaultUserManagement.GetDefaultUserManagementRows(ref tblDefaultUserManagement);

                //Clear the rows
                dtUserCompany.Clear();
                // One pass per user, and permissions are decided in layers. Supervisor status or
                // the defaults table comes first, then the VIEWONLY name inside either branch, and
                // finally vblnCompanyClientCode, which overrides both.
                foreach (IXVENOR.Datasets.Standard.dstUser.tblUserRow drUser in dtUser.Rows)
                {
                    //Create new usercompany row
                    drUserCompany = (rowUserCompany)dtUserCompany.NewRow();
                    //company
                    drUserCompany.lngFKCompany = vintPKCompany;
                    //user
                    drUserCompany.lngFKUser = drUser.lngPKUser;
                    //permissions based upon default permissions
                    //If a supervisor then blanket access to both areas
                    if (drUser.blnSupervisor)
                    {
                        // A supervisor whose name is VIEWONLY gets view on company and employee
                        // but no edit, delete or back-process. Any other supervisor gets all six
                        // flags.
                        if (drUser.strUserName == "VIEWONLY")
                        {
                            drUserCompany.blnCompanyEdit = false;
                            drUserCompany.blnCompanyView = true;
                            drUserCompany.blnEmployeeBackProcess = false;
                            drUserCompany.blnEmployeeDelete = false;
                            drUserCompany.blnEmployeeEdit = false;
                            drUserCompany.blnEmployeeView = true;
                        }
                        else
                        {
                            drUserCompany.blnCompanyEdit = true;
                            drUserCompany.blnCompanyView = true;
                            drUserCompany.blnEmployeeBackProcess = true;
                            drUserCompany.blnEmployeeDelete = true;
                            drUserCompany.blnEmployeeEdit = true;
                            drUserCompany.blnEmployeeView = true;
                        }
                    }
                    else
                    {
                        //Get default perms from clsDefaultUserManagement
                        if(tblDefaultUserManagement.Rows.Count > 0)
                        {
                            // Only the first defaults row is used. When the defaults table is
                            // empty this branch is skipped and the non-supervisor row keeps
                            // whatever values NewRow gave it.
                            IXVENOR.Datasets.Standard.dstDefaultUserManagement.tblDefaultUserManagementRow drDefaultUserManagement = (IXVENOR.Datasets.Standard.dstDefaultUserManagement.tblDefaultUserManagementRow)tblDefaultUserManagement.Rows[0];
                            // The VIEWONLY name is checked again here, so the view-only set also
                            // takes precedence over stored defaults for non-supervisors.
                            if (drUser.strUserName == "VIEWONLY")
                            {
                                drUserCompany.blnCompanyEdit = false;
                                drUserCompany.blnCompanyView = true;
                                drUserCompany.blnEmployeeBackProcess = false;
                                drUserCompany.blnEmployeeDelete = false;
                                drUserCompany.blnEmployeeEdit = false;
                                drUserCompany.blnEmployeeView = true;
                            }
                            else
                            {
                                // Each flag is copied from a default column. For example, a
                                // defaults row with blnChangeCompany true and blnDeleteEmployee
                                // false gives blnCompanyEdit true and blnEmployeeDelete false for
                                // every ordinary user.
                                drUserCompany.blnCompanyEdit = drDefaultUserManagement.blnChangeCompany;
                                drUserCompany.blnCompanyView = drDefaultUserManagement.blnViewCompany;
                                drUserCompany.blnEmployeeBackProcess = drDefaultUserManagement.blnBackProcessEmployee;
                                drUserCompany.blnEmployeeDelete = drDefaultUserManagement.blnDeleteEmployee;
                                drUserCompany.blnEmployeeEdit = drDefaultUserManagement.blnChangeEmployee;
                                drUserCompany.blnEmployeeView = drDefaultUserManagement.blnViewCompany;
                            }
                        }
                    }
                    //Client codes that have to have payroll access for the toolbox
                    //Use the input passed in to make it a clean method
                    if (vblnCompanyClientCode)
                    {
                        // This block runs after both branches, so when the flag is set every user,
                        // including VIEWONLY, ends up with all six permissions true.
                        drUserCompany.blnCompanyEdit = true;
                        drUserCompany.blnCompanyView = true;
                        drUserCompany.blnEmployeeBackProcess = true;
                        drUserCompany.blnEmployeeDelete = true;
                        drUserCompany.blnEmployeeEdit = true;
                        drUserCompany.blnEmployeeView = true;
                    }
                    //Insert and save
                    blnRowsOk = objUserCompany.InsertRow(drUserCompany, ref intTempKey, ref rlsBLLMessage, ref rcnn, ref rtrnCompany) && blnRowsOk;
                    // The insert call sits left of the && so it runs even after an earlier
                    // failure. Each row goes through validation and the caller's transaction.
                    // blnReturn is refreshed each pass, so it holds the combined result when the
                    // loop ends.
                    blnReturn = blnRowsOk;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            finally
            {

            }

            // A false result does not undo rows already inserted; the caller's rollback of
            // rtrnCompany is what discards them.
            return blnReturn;
        }
        /// <summary>
        /// Looks up the link row for one user and company pair through the DAL. The permission
        /// checks below read row zero of the table this fills whenever it returns true.
        /// </summary>
        public bool GetUserCompanyRowByFKUserAndFKCompany(int vintFKUser, int vintFKCompany, ref tblUserCompany rdtUserCompany)
        {
            //Return flag
            bool blnReturn = true;
            clsDALUserCompany objDALUserCompany = new clsDALUserCompany();

            try
            {
                blnReturn = objDALUserCompany.SelectRowByFKUserAndFKCompany(vintFKUser, vintFKCompany, ref rdtUserCompany);
            }
            catch (System.Data.SqlClient.SqlException ex)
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
        /// Answers from blnCompanyView of the first matching row. If the lookup returns false, the
        /// default false stands, so access is denied unless a link row grants it. Exceptions are
        /// rethrown, not reported as a denial.
        /// </summary>
        public bool IsUserAllowedToViewCompany(int vintFKUser, int vintFKCompany)
        {
            //Return flag
            bool blnReturn = false;
            // A new table per call keeps one answer separate from the next.
            tblUserCompany dtUserCompany = new tblUserCompany();

            try
            {
                if (this.GetUserCompanyRowByFKUserAndFKCompany(vintFKUser, vintFKCompany, ref dtUserCompany))
                {
                    blnReturn = dtUserCompany[0].blnCompanyView;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Same lookup as the view check, but answers from blnCompanyEdit. A company with no link
        /// row for the user gives false.
        /// </summary>
        public bool IsUserAllowedToEditCompany(int vintFKUser, int vintFKCompany)
        {
            //Return flag
            bool blnReturn = false;
            tblUserCompany dtUserCompany = new tblUserCompany();

            try
            {
                if (this.GetUserCompanyRowByFKUserAndFKCompany(vintFKUser, vintFKCompany, ref dtUserCompany))
            {
                blnReturn = dtUserCompany[0].blnCompanyEdit;
            }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Answers from blnEmployeeView of the matched row, and returns false when the lookup
        /// fails.
        /// </summary>
        public bool IsUserAllowedToViewEmployee(int vintFKUser, int vintFKCompany)
        {
            //Return flag
            bool blnReturn = false;
            tblUserCompany dtUserCompany = new tblUserCompany();

            try
            {
                if (this.GetUserCompanyRowByFKUserAndFKCompany(vintFKUser, vintFKCompany, ref dtUserCompany))
            {
                blnReturn = dtUserCompany[0].blnEmployeeView;
            }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Answers from blnEmployeeEdit. Like the other checks it makes one DAL round trip per
        /// call, so checking several flags for the same pair repeats the query.
        /// </summary>
        public bool IsUserAllowedToEditEmployee(int vintFKUser, int vintFKCompany)
        {
            //Return flag
            bool blnReturn = false;
            tblUserCompany dtUserCompany = new tblUserCompany();

            try
            {
                if (this.GetUserCompanyRowByFKUserAndFKCompany(vintFKUser, vintFKCompany, ref dtUserCompany))
            {
                blnReturn = dtUserCompany[0].blnEmployeeEdit;
            }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnReturn;
        }

        #endregion
    }
}
