using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// Business Logic Layer class for BankAccount
    /// This class is stateless.
    /// </summary>
    ///
    public class clsBankAccount
    {
        /// <summary>
        /// Puts a fresh row into a known state before the caller fills it in. Both foreign keys are
        /// set to 0 and every text field to an empty string rather than left as DBNull. The row is
        /// changed in place; the ref keyword does not swap it for another row.
        /// </summary>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow rdrBankAccount)
        {
            // This only becomes false on a path that then rethrows, so a normal return from this
            // method is always true.
            bool blnSuccess = true;
            try
            {
                rdrBankAccount.lngFKLUBank = 0;
                rdrBankAccount.strBankAccountNo = ("");
                rdrBankAccount.strBankAccountName = ("");
                rdrBankAccount.strBSocRollNo = ("");
                rdrBankAccount.strBOBSAutopayNo = ("");
                rdrBankAccount.blnBlank = false;
                rdrBankAccount.lngFKBankAccountPreviousYear = 0;
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Selects all columns from a single row.
        /// </summary>
        /// <param name="vintPK">PK value used to qualify the required row</param>
        /// <param name="rdtBankAccount">ref to target object</param>
        public bool GetBankAccountRow(int vintPK, ref IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable rdtBankAccount)
        {
            bool blnSuccess = true;
            // A new data-access object is created on every call, which keeps this class free of
            // state between calls.
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectRow(vintPK, ref rdtBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;

        }
        /// <summary>
        /// Selects all columns from a single row.
        /// </summary>
        /// <param name="vintPK">PK value used to qualify the required row</param>
        /// <param name="rlsBankAccount">ref to target object</param>
        public bool GetBankAccountRow(int vintPK, ref List<IXVENOR.Lists.Table.BankAccount> rlsBankAccount)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectRow(vintPK, ref rlsBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;

        }

        /// <summary>
        /// Selects all columns from all rows.
        /// </summary>
        /// <param name="rdtBankAccount">Target datatable</param>
        public bool GetBankAccountRows(ref IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable rdtBankAccount)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectRows(ref rdtBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Selects all columns from all rows.
        /// </summary>
        /// <param name="rlsBankAccount">Target list</param>
        public bool GetBankAccountRows(ref List<IXVENOR.Lists.Table.BankAccount> rlsBankAccount)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectRows(ref rlsBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Deletes a single row by primary key
        /// </summary>
        /// <param name="vintPK">PK value used to qualify the required row</param>
        public bool DeleteBankAccountRow(int vintPK)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.DeleteRow(vintPK);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Deletes all rows in table
        /// </summary>
        public bool DeleteBankAccountRows()
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.DeleteRows();
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Inserts a single row into table after validation.
        /// If the Insert is successful, it returns the primary key value of the row
        /// just inserted. 
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount,
                                    ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                // A false result here means nothing was written to the database.
                if (objBankAccountValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    // rintPKRowJustInserted is set only on this path, by the DAL.
                    blnSuccess = objDALBankAccount.InsertRow(vdrBankAccount, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccess = false;
                }

            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Inserts a single row into table after validation.
        /// If the Insert is successful, it returns the primary key value of the row
        /// just inserted. 
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount,
                                    ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vobjBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.InsertRow(vobjBankAccount, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Inserts a single row into table using an existing connection / transaction. 
        /// </summary>
        /// <param name="vdrBankAccount">A properly populated data row</param>
        /// <param name="rintPKRowJustInserted">returns the primary key value of the row
        /// just inserted.</param>
        /// <param name="rcnn">Supply an existing Connection</param>
        /// <param name="rtrn">Supply an existing Transaction</param>
        /// <returns>A boolean representing success</returns>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount,
                                    ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                                    ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    // The connection and transaction are handed to the DAL by ref, so the DAL may
                    // replace them. The caller should keep using its own variables after the call.
                    blnSuccess = objDALBankAccount.InsertRow(vdrBankAccount, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Inserts a single row into table using an existing connection / transaction. 
        /// </summary>
        /// <param name="vobjBankAccount">A properly populated BankAccount object</param>
        /// <param name="rintPKRowJustInserted">returns the primary key value of the row
        /// just inserted.</param>
        /// <param name="rcnn">Supply an existing Connection</param>
        /// <param name="rtrn">Supply an existing Transaction</param>
        /// <returns>A boolean representing success</returns>
        public bool InsertRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount,
                                    ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                                    ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vobjBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.InsertRow(vobjBankAccount, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Updates a single row in table.
        /// </summary>
        /// <param name="vdrBankAccount">A properly populated data row. 
        /// It must include PK value of row to be updated</param>
        /// <returns>A boolean representing success</returns>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.UpdateRow(vdrBankAccount);
                }
                else
                {
                    blnSuccess = false;
                }

            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Updates a single row in table.
        /// </summary>
        /// <param name="vobjBankAccount">A properly populated BankAccount object. 
        /// It must include PK value of row to be updated</param>
        /// <returns>A boolean representing success</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vobjBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.UpdateRow(vobjBankAccount);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Updates a single row in table using an existing connection / transaction.
        /// </summary>
        /// <param name="vdrBankAccount">A properly populated data row. 
        /// It must include PK value of row to be updated</param>
        /// <returns>A boolean representing success</returns>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount,
                                ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vdrBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.UpdateRow(vdrBankAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Updates a single row in table using an existing connection / transaction.
        /// </summary>
        /// <param name="vobjBankAccount">A properly populated BankAccount object.  
        /// It must include PK value of row to be updated</param>
        /// <returns>A boolean representing success</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount,
                                ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            clsBankAccountValidate objBankAccountValidate = new clsBankAccountValidate();

            try
            {
                if (objBankAccountValidate.ValidateBankAccount(vobjBankAccount, ref rlsBLLMessage))
                {
                    blnSuccess = objDALBankAccount.UpdateRow(vobjBankAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }


        /// <summary>
        /// Copies the data row to the database. PK value = 0 means insert, > 0
        /// means update. 
        /// </summary>
        /// <param name="vdrBankAccount">A properly populated data row.</param>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount,
                            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                // On the update path rintPKRowJustInserted is not touched, so a caller that reads
                // it after saving an existing row gets back the value it passed in, not the row's
                // key.
                if (vdrBankAccount.lngPKBankAccount > 0)
                {
                    blnSuccess = UpdateRow(vdrBankAccount, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = InsertRow(vdrBankAccount, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Copies the object to the database. PK value = 0 means insert, > 0
        /// means update. 
        /// </summary>
        /// <param name="vobjBankAccount">A properly populated BankAccount object.</param>
        public bool SaveRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount,
                            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjBankAccount.lngPKBankAccount > 0)
                {
                    blnSuccess = UpdateRow(vobjBankAccount, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = InsertRow(vobjBankAccount, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Copies the data row to the database. PK value = 0 means insert, > 0
        /// means update.
        /// </summary>
        /// <param name="vdrBankAccount">A properly populated data row.</param>
        /// <param name="rcnn">Supply an existing Connection</param>
        /// <param name="rtrn">Supply an existing Transaction</param>
        /// <returns>A boolean representing success</returns>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountRow vdrBankAccount,
                            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vdrBankAccount.lngPKBankAccount > 0)
                {
                    blnSuccess = UpdateRow(vdrBankAccount, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(vdrBankAccount, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Copies the object to the database. PK value = 0 means insert, > 0
        /// means update.
        /// </summary>
        /// <param name="vobjBankAccount">A properly populated BankAccount object.</param>
        /// <param name="rcnn">Supply an existing Connection</param>
        /// <param name="rtrn">Supply an existing Transaction</param>
        /// <returns>A boolean representing success</returns>
        public bool SaveRow(IXVENOR.Lists.Table.BankAccount vobjBankAccount,
                            ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjBankAccount.lngPKBankAccount > 0)
                {
                    blnSuccess = UpdateRow(vobjBankAccount, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(vobjBankAccount, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Selects rows from tblBankAccount. FK value is table FKLUBank
        /// </summary>
        /// <param name="vintFK">FK value used to qualify the required rows</param>
        /// <param name="rdtBankAccount">Target datatable</param>
        public bool GetRowsByFKLUBank(int vintFK, ref IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable rdtBankAccount)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectByFKLUBank(vintFK, ref rdtBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Selects rows from tblBankAccount. FK value is table FKBankAccountPreviousYear
        /// </summary>
        /// <param name="vintFK">FK value used to qualify the required rows</param>
        /// <param name="rdtBankAccount">Target datatable</param>
        public bool GetRowsByFKBankAccountPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable rdtBankAccount)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.SelectByFKBankAccountPreviousYear(vintFK, ref rdtBankAccount);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Deletes rows from tblBankAccount. FK value is table FKLUBank
        /// </summary>
        /// <param name="vintFK">FK value used to qualify the required rows</param>
        public bool DeleteRowsByFKLUBank(int vintFK)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.DeleteByFKLUBank(vintFK);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }
        /// <summary>
        /// Deletes rows from tblBankAccount. FK value is table FKBankAccountPreviousYear
        /// </summary>
        /// <param name="vintFK">FK value used to qualify the required rows</param>
        public bool DeleteRowsByFKBankAccountPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();

            try
            {
                blnSuccess = objDALBankAccount.DeleteByFKBankAccountPreviousYear(vintFK);
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Reads the account number and name for one key into the caller's strings. When no row is
        /// found, both strings keep whatever values the caller passed in and the return value still
        /// reflects only the DAL result. Callers should set them before the call if they need to
        /// detect a miss.
        /// </summary>
        public bool GetBankAccountNameAndNumber(int vintPK, ref string strBankAccountNo, ref string strBankAccountName)
        {
            bool blnSuccess = true;
            clsDALBankAccount objDALBankAccount = new clsDALBankAccount();
            // A private table is used for this read, so the caller's datasets are not touched.
            IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable dt = new IXVENOR.Datasets.Standard.dstBankAccount.tblBankAccountDataTable();
            try
            {
                blnSuccess = objDALBankAccount.SelectRow(vintPK, ref dt);
                // Only the first row is read. A key lookup is expected to match at most one row,
                // so this guards against none rather than several.
                if (dt.Count > 0)
                {
                    strBankAccountNo = dt[0].strBankAccountNo;
                    strBankAccountName = dt[0].strBankAccountName;
                }
            }
            catch (SqlException thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            catch (System.Exception thrown)
            {
                blnSuccess = false;
                throw thrown;
            }

            return blnSuccess;

        }

    }
}
