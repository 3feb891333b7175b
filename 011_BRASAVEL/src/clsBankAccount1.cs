using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Class to support Bank Account maintenance
    /// </summary>
    public class clsBankAccount1
    {
        #region "Methods"

        #region "Select methods"

        /// <summary>
        /// Returns an instance of the dstBankAccount.tblBankAccountRow class.
        /// </summary>
        /// <param name="vintPK">Primary key for the BankAccount table.</param>
        /// <param name="rdtBankAccount">Data table of dstBankAccount.tblBankAccountRow instance for the Primary Key.</param>
        public bool GetBankAccountRow(int
            vintPK,
            ref dstBankAccount.tblBankAccountDataTable
                rdtBankAccount)
        {
            // A true return only reflects what the data layer's SelectRow reported. Database and
            // other errors are rethrown to the caller rather than turned into false.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            blnReturn = true;

            try {
                // The caller's table is passed by ref, so the data layer fills it or replaces it.
                // The row, if any, is read from the table rather than returned directly.
                blnReturn = objDALBankAccount.SelectRow(vintPK,
                    ref rdtBankAccount);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns the whole dataset of BankAccount instances.
        /// </summary>
        /// <param name="rdtBankAccount">Data table of all BankAccount instances.</param>
        public bool GetBankAccountRows(ref
            dstBankAccount.tblBankAccountDataTable
                rdtBankAccount)
        {
            // This follows the same contract as GetBankAccountRow: the boolean comes from the data
            // layer, and exceptions propagate.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            blnReturn = true;

            try {
                // The whole table is loaded into the caller's data table. For a large account list
                // this can be costly, so callers that need one row should use GetBankAccountRow.
                blnReturn = objDALBankAccount.SelectRows(
                    ref rdtBankAccount);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "Select methods"

        #region "Delete methods"

        /// <summary>
        /// Deletes a BankAccount row.
        /// </summary>
        /// <param name="vintPK">Primary key of the row to delete.</param>
        public bool DeleteBankAccountRow(int
            vintPK)
        {
            // No check is made here that other rows do not still refer to this account. Any such
            // rule rests with the data layer or the database.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            blnReturn = true;

            try {
                // A false return here comes from DeleteRow itself. Errors are not caught for good
                // and reach the caller as exceptions.
                blnReturn = objDALBankAccount.DeleteRow(vintPK);
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Deletes all BankAccount rows.
        /// </summary>
        public bool DeleteBankAccountRows()
        {
            // This removes every bank account row in one call, with no filter, confirmation or
            // validation at this level.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            blnReturn = true;

            try {
                // The result is the data layer's own report of success. An exception from the
                // delete is rethrown unchanged.
                blnReturn = objDALBankAccount.DeleteRows();
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "Delete methods"

        #region "Validate methods"


        #endregion "Validate methods"

        #region "CRUD methods"

        /// <summary>
        /// Inserts a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount instance to update.</param>
        /// <param name="rintPKRowJustInserted">Primary key of th row just inserted.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool InsertRow(dstBankAccount.tblBankAccountRow
            vdrBankAccount,
            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Validation runs before any database work, so a row that fails validation is never
            // sent to the data layer.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            clsBankAccountValidate objValidate = new clsBankAccountValidate();

            try
            {
                // ValidateBankAccount adds its messages to the caller's list. A false result means
                // the caller should read rlsBLLMessage for the reasons. The primary key output is
                // then left as the caller set it.
                if (objValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    // rintPKRowJustInserted is set only on this path. When validation fails, its
                    // old value stays.
                    blnReturn = objDALBankAccount.InsertRow(vdrBankAccount,
                        ref rintPKRowJustInserted);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Inserts a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount instance to update.</param>
        /// <param name="rintPKRowJustInserted">Primary key of th row just inserted.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <param name="rcnn">Connection to insert with.</param>
        /// <param name="rtrn">Transaction to insert with.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool InsertRow(dstBankAccount.tblBankAccountRow
            vdrBankAccount,
            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, 
            ref SqlTransaction rtrn
            )
        {
            // This overload runs the insert on the caller's connection and transaction so it can
            // join a larger unit of work. The code here never commits, rolls back or closes them;
            // the caller owns that.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            clsBankAccountValidate objValidate = new clsBankAccountValidate();

            try
            {
                if (objValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    // Connection and transaction are passed on by ref, so whatever the data layer
                    // does to them is seen by the caller.
                    blnReturn = objDALBankAccount.InsertRow(vdrBankAccount,
                        ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Updates a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount to update.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool UpdateRow(
            dstBankAccount.tblBankAccountRow
                vdrBankAccount,
            ref
            List<clsBLLMessage> rlsBLLMessage)
        {
            // Like InsertRow, the data layer is only called after validation succeeds. Validation
            // messages build up in the caller's list.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            clsBankAccountValidate objValidate = new clsBankAccountValidate();

            try {
                if (objValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    // The row to change is identified inside the data layer from the row's own
                    // key.
                    blnReturn = objDALBankAccount.UpdateRow(vdrBankAccount);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Updates a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount to update.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <param name="rcnn">Connection to update with.</param>
        /// <param name="rtrn">Transaction to update with.</param>
        /// <returns>Returns a boolean value true if successful</returns>
        public bool UpdateRow(dstBankAccount.tblBankAccountRow
            vdrBankAccount,
            ref List<clsBLLMessage> rlsBLLMessage, 
            ref SqlConnection rcnn, 
            ref SqlTransaction rtrn)
        {
            // This is the transactional form of UpdateRow. The caller must supply an open
            // connection and its matching transaction, and decides whether to commit.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            clsBankAccountValidate objValidate = new clsBankAccountValidate();

            try
            {
                if (objValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    blnReturn = objDALBankAccount.UpdateRow(vdrBankAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }
        /// <summary>
        /// Inserts or updates a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount instance to save.</param>
        /// <param name="rintPKRowJustInserted">Primary key just inserted.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <remarks>If the instance of BankAccount refers to an
        /// existing row then the row is updated,
        /// otherwise a new row is created.</remarks>
        public bool SaveRow(
            dstBankAccount.tblBankAccountRow
                vdrBankAccount, ref int
                rintPKRowJustInserted, ref
                List<clsBLLMessage> rlsBLLMessage)
        {
            // Unlike InsertRow and UpdateRow, SaveRow runs no validation, and rlsBLLMessage is
            // never touched. Validation is therefore up to the caller before saving.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            try {
                // A positive key means the row already exists and is updated. A key of zero or
                // below is treated as new and inserted.
                if (vdrBankAccount.lngPKBankAccount > 0) {
                    blnReturn = objDALBankAccount.UpdateRow(
                        vdrBankAccount);
                }
                else {
                    // Only the insert path writes rintPKRowJustInserted. After an update, the
                    // caller's value is unchanged.
                    blnReturn = objDALBankAccount.InsertRow(
                        vdrBankAccount,
                        ref rintPKRowJustInserted);
                }
            }
            catch (SqlException sqlex) {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex) {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Inserts or updates a BankAccount row.
        /// </summary>
        /// <param name="vdrBankAccount">BankAccount instance to save.</param>
        /// <param name="rintPKRowJustInserted">Primary key just inserted.</param>
        /// <param name="rlsBLLMessage">List of BankAccount messages.</param>
        /// <param name="rcnn">Connection to insert with.</param>
        /// <param name="rtrn">Transaction to insert with.</param>
        /// <remarks>If the instance of BankAccount refers to an
        /// existing row then the row is updated,
        /// otherwise a new row is created.</remarks>
        public bool SaveRow(
            dstBankAccount.tblBankAccountRow
                vdrBankAccount, ref int
                rintPKRowJustInserted, ref
                List<clsBLLMessage> rlsBLLMessage, 
                ref SqlConnection rcnn, 
                ref SqlTransaction rtrn)
        {
            // This is the transactional form of SaveRow, with the same rules: a positive key
            // updates, anything else inserts, and there is no validation. The caller keeps control
            // of commit and rollback.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();

            try
            {
                // The same key test as the non-transactional SaveRow. For example,
                // lngPKBankAccount = 0 gives an insert on rtrn.
                if (vdrBankAccount.lngPKBankAccount > 0)
                {
                    blnReturn = objDALBankAccount.UpdateRow(
                        vdrBankAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = objDALBankAccount.InsertRow(
                        vdrBankAccount,
                        ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "CRUD methods"

        #region "FK methods"

        /// <summary>
        /// This returns the bank accounts linked to the given LUBank key, filled into the caller's
        /// table.
        /// </summary>
        public bool GetRowsByFKLUBank(int vintFK, ref dstBankAccount.tblBankAccountDataTable rdtBankAccount)
        {
            bool blnReturn = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnReturn = objDALBankAccount.SelectByFKLUBank(vintFK, ref rdtBankAccount);
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This deletes every bank account linked to the given LUBank key in one call. Nothing is
        /// checked at this level before the delete.
        /// </summary>
        public bool DeleteRowsByFKLUBank(int vintFK)
        {
            bool blnReturn = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            try
            {
                blnReturn = objDALBankAccount.DeleteByFKLUBank(vintFK);
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "FK methods"

        /// <summary>
        /// Returns the number and name of a bank account.
        /// </summary>
        /// <param name="vintPK">Primary key of the bank account.</param>
        /// <param name="strBankAccountNo">Bank account number.</param>
        /// <param name="strBankAccountName">Bank account name.</param>
        public bool GetBankAccountNameAndNumber(int vintPK,
            ref string
                strBankAccountNo, ref
                string
                    strBankAccountName)
        {
            // The two ref strings are outputs. They are only overwritten when a row is found, so
            // callers should set them to a default first.
            bool blnReturn;

            clsDALBankAccount objDALBankAccount =
                new clsDALBankAccount();
            // A local table is used, so the lookup never disturbs any table the caller holds.
            dstBankAccount.tblBankAccountDataTable dtBankAccount = new dstBankAccount.tblBankAccountDataTable();
            blnReturn = true;

            try
            {
                blnReturn = objDALBankAccount.SelectRow(vintPK, ref dtBankAccount);
                // Without this count check, reading row 0 of an empty table would throw. If the
                // key is not found, the strings keep their incoming values and the return value
                // still comes from SelectRow.
                if (dtBankAccount.Count > 0)
                {
                    strBankAccountNo = dtBankAccount[0].strBankAccountNo;
                    strBankAccountName = dtBankAccount[0].strBankAccountName;
                }
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        #endregion "Methods"

    }
}
