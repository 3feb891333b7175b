/*
 * Implements the account business layer over a payroll database: it reads account rows through
 * clsDALAccount and saves them after validation through clsAccountValidate. Saves come in two
 * shapes, typed dataset rows and Account objects, and each shape has a plain variant and a variant
 * that joins a caller's SqlConnection and SqlTransaction. SaveRow inspects the primary key and
 * routes to UpdateRow or InsertRow, and InsertRow fills in a GUID identifier when the row has
 * none. The composite savers write a credential, an account and a link row (company, bureau or DB)
 * in order, each step feeding its new key to the next. The list readers add a readable
 * account-type column to each returned table.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using GalneRen;
using GalneRen.Payroll.Enums;
using GalneRen.Payroll.EnumConversion;
using GalneRen.Generic.Enums;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Holds no fields, so every method works only on its arguments and on DAL or helper objects it
    /// creates itself; instances can be created freely, as several methods here do with new
    /// clsAccount().
    /// </summary>
    public class clsAccount
    {



        /// <summary>
        /// Passes the company key and account type to the DAL and returns its flag unchanged; the
        /// rows land in the caller's table through the ref parameter.
        /// </summary>
        public bool GetRowsByAccountTypeForCompany(int vlngPKCompany, GalneRen.Payroll.Enums.AccountType vintenmAccountType, ref dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable rdtAccountLoginByAccountTypeForCompany)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            // Neither catch block swallows anything, since both rethrow, so a caller gets either
            // the DAL's flag or the exception. The same pattern repeats throughout this class.
            try
            {
                // call the Select method on the DAL
                blnRetValue = objDALAccount.SelectByAccountTypeForCompany(vlngPKCompany, vintenmAccountType, ref rdtAccountLoginByAccountTypeForCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Static, so it can be called without an instance; it fills both ref strings only on
        /// success and leaves them untouched otherwise.
        /// </summary>
        public static bool GetLoginForPortal(ref string rstrUsername, ref string rstrPassword, ref List<clsBLLMessage> rlsMessage)
        {
            bool blnRetValue = true;

            clsDALAccount objDALAccount = new clsDALAccount();
            dstxAccountLoginForPortal.spxSelectAccountLoginForPortalDataTable dtAccount = new dstxAccountLoginForPortal.spxSelectAccountLoginForPortalDataTable();

            try
            {
                // A false from SelectForPortal is treated as "no portal login stored" and becomes
                // a user-facing message rather than an exception.
                if (objDALAccount.SelectForPortal(ref dtAccount))
                {
                    // Only the first row is read; any further rows in the table are ignored.
                    rstrUsername = dtAccount[0].strUsername;
                    rstrPassword = dtAccount[0].strPassword;
                }
                else
                {
                    // rlsMessage must be a live list, because Add on a null list throws
                    // NullReferenceException instead of reporting the message.
                    rlsMessage.Add(new clsBLLMessage("Authentication Error", "Authenticate", "Portal credentials not found. Please ensure that they have been provided.", clsEnum.enmMessageType.Critical));
                    blnRetValue = false;
                }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Static pass-through to the DAL. SavePortalLogin uses its flag to decide whether a portal
        /// credential already exists.
        /// </summary>
        public static bool GetCredentialsForPortal(ref dstCredential.tblCredentialDataTable dtCredential)
        {
            bool blnRetValue = true;

            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {
                blnRetValue = objDALAccount.SelectCredentialForPortal(ref dtCredential);
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Stores a portal username and password in one of two ways. If a portal credential already
        /// exists, only that credential row is updated. If none exists, a credential, an account
        /// and an AccountDB link are inserted in that order, each using the key produced by the
        /// step before.
        /// </summary>
        public bool SavePortalLogin(string vstrUsername, string vstrPassword, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Starts false, so the update branch's result and every failure path decide the final
            // value; only the full insert chain returns true, and it returns directly from inside
            // the chain.
            bool blnRetValue = false;

            clsCredential objBLLCredential = new clsCredential();
            dstCredential.tblCredentialDataTable dtCredential = new dstCredential.tblCredentialDataTable();
            // This detached new row is used only in the no-credential branch; the
            // existing-credential branch replaces it with the loaded row.
            dstCredential.tblCredentialRow rowCredential = (dstCredential.tblCredentialRow)dtCredential.NewRow();

            clsAccount objBLLAccount = new clsAccount();
            dstAccount.tblAccountDataTable dtAccount = new dstAccount.tblAccountDataTable();
            dstAccount.tblAccountRow rowAccount = (dstAccount.tblAccountRow)dtAccount.NewRow();

            clsAccountDB objBLLAccountDB = new clsAccountDB();
            dstAccountDB.tblAccountDBDataTable dtAccountDB = new dstAccountDB.tblAccountDBDataTable();
            // rowAccountDB receives only its account foreign key before being saved.
            dstAccountDB.tblAccountDBRow rowAccountDB = (dstAccountDB.tblAccountDBRow)dtAccountDB.NewRow();

            // These receive the keys produced by each SaveRow through ref, and those keys chain
            // the inserts together: credential key into the account, then account key into the
            // AccountDB row.
            int intPKNewCredential = 0;
            int intPKNewAccount = 0;
            int intPKNewAccountDB = 0;

            try
            {
                // This call fills dtCredential, so a true result means row 0 is the stored portal
                // credential that will be overwritten.
                if (GetCredentialsForPortal(ref dtCredential))
                {
                    // Editing the loaded row lets SaveRow see its existing key and update the
                    // credential instead of creating a second one.
                    rowCredential = dtCredential[0];

                    rowCredential.strUsername = vstrUsername;
                    rowCredential.strPassword = vstrPassword;

                    // In this branch no account or AccountDB rows are touched, and the method's
                    // result is exactly the credential save's result.
                    blnRetValue = objBLLCredential.SaveRow(rowCredential, ref intPKNewCredential, ref rlsBLLMessage);
                }
                else
                {
                    // This fills the detached row from the constructor, which carries no stored
                    // key, so the credential SaveRow in the next step handles it as a new
                    // credential.
                    rowCredential.strUsername = vstrUsername;
                    rowCredential.strPassword = vstrPassword;

                    if (objBLLCredential.SaveRow(rowCredential, ref intPKNewCredential, ref rlsBLLMessage))
                    {
                        // The credential key from the previous save links the new account to its
                        // credential.
                        rowAccount.lngFKCredential = intPKNewCredential;
                        // The new portal account is always of the TALMEVIK type and gets a freshly
                        // generated identifier.
                        rowAccount.lngenmAccountType = (int)GalneRen.Payroll.Enums.AccountType.Portal;
                        // A fresh GUID string is assigned here, so InsertAccountGuid leaves it
                        // unchanged when the account is inserted.
                        rowAccount.strIdentifier = Guid.NewGuid().ToString();

                        // clsAccount.SaveRow, further down, chooses insert or update from
                        // lngPKAccount and reports the new account key through intPKNewAccount.
                        if (objBLLAccount.SaveRow(rowAccount, ref intPKNewAccount, ref rlsBLLMessage))
                        {
                            // Links the AccountDB row to the account just created.
                            rowAccountDB.lngFKAccount = intPKNewAccount;

                            if (objBLLAccountDB.SaveRow(rowAccountDB, ref intPKNewAccountDB, ref rlsBLLMessage))
                            {
                                // Success on all three inserts ends the method here with true.
                                return true;
                            }
                            else
                            {
                                blnRetValue = false;
                                // Each failure adds its own critical message naming the step that
                                // failed, on top of whatever the failing SaveRow added to the same
                                // list.
                                rlsBLLMessage.Add(new clsBLLMessage("Unable to insert credential db", clsEnum.enmMessageType.Critical));
                            }

                        }
                        else
                        {
                            blnRetValue = false;
                            rlsBLLMessage.Add(new clsBLLMessage("Unable to insert account", clsEnum.enmMessageType.Critical));
                        }
                    }
                    else
                    {
                        blnRetValue = false;
                        rlsBLLMessage.Add(new clsBLLMessage("Unable to insert credential", clsEnum.enmMessageType.Critical));
                    }


                }


            }
            catch (Exception ex)
            {
                // Rethrows so callers see the exception; no message is added for exceptions.
                throw ex;
            }

            return blnRetValue;

        }

        /// <summary>
        /// Same flow as SavePortalLogin, but returns a credential key instead of a flag. A return
        /// of 0 means one of the saves failed.
        /// </summary>
        public int SavePortalLoginWithCustomerId(string vstrUsername, string vstrPassword, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result of this method is carried only by the return statements below, which
            // return a key or 0.
            bool blnRetValue = false;

            clsCredential objBLLCredential = new clsCredential();
            dstCredential.tblCredentialDataTable dtCredential = new dstCredential.tblCredentialDataTable();
            dstCredential.tblCredentialRow rowCredential = (dstCredential.tblCredentialRow)dtCredential.NewRow();

            clsAccount objBLLAccount = new clsAccount();
            dstAccount.tblAccountDataTable dtAccount = new dstAccount.tblAccountDataTable();
            dstAccount.tblAccountRow rowAccount = (dstAccount.tblAccountRow)dtAccount.NewRow();

            clsAccountDB objBLLAccountDB = new clsAccountDB();
            dstAccountDB.tblAccountDBDataTable dtAccountDB = new dstAccountDB.tblAccountDBDataTable();
            dstAccountDB.tblAccountDBRow rowAccountDB = (dstAccountDB.tblAccountDBRow)dtAccountDB.NewRow();

            int intPKNewCredential = 0;
            int intPKNewAccount = 0;
            int intPKNewAccountDB = 0;

            try
            {
                // Same existence check as SavePortalLogin: true means dtCredential row 0 is the
                // stored portal credential.
                if (GetCredentialsForPortal(ref dtCredential))
                {
                    rowCredential = dtCredential[0];

                    rowCredential.strUsername = vstrUsername;
                    rowCredential.strPassword = vstrPassword;

                    // A failed update of the existing credential yields 0, the same value as every
                    // other failure.
                    if (!objBLLCredential.SaveRow(rowCredential, ref intPKNewCredential, ref rlsBLLMessage))
                    {
                        return 0;
                    }

                    // This returns the key already on the loaded row, not intPKNewCredential, so
                    // the existing credential's key is reported even when nothing new was
                    // inserted.
                    return (rowCredential.lngPKCredential);
                }
                else
                {
                    rowCredential.strUsername = vstrUsername;
                    rowCredential.strPassword = vstrPassword;

                    // The insert branch mirrors SavePortalLogin: credential, then Portal-type
                    // account with a new GUID, then the AccountDB link.
                    if (objBLLCredential.SaveRow(rowCredential, ref intPKNewCredential, ref rlsBLLMessage))
                    {
                        rowAccount.lngFKCredential = intPKNewCredential;
                        rowAccount.lngenmAccountType = (int)GalneRen.Payroll.Enums.AccountType.Portal;
                        rowAccount.strIdentifier = Guid.NewGuid().ToString();

                        if (objBLLAccount.SaveRow(rowAccount, ref intPKNewAccount, ref rlsBLLMessage))
                        {
                            rowAccountDB.lngFKAccount = intPKNewAccount;

                            if (objBLLAccountDB.SaveRow(rowAccountDB, ref intPKNewAccountDB, ref rlsBLLMessage))
                            {
                                // Full success returns the key of the newly inserted credential,
                                // which the caller receives instead of a flag.
                                return intPKNewCredential;
                            }
                            else
                            {
                                blnRetValue = false;
                                rlsBLLMessage.Add(new clsBLLMessage("Unable to insert credential db", clsEnum.enmMessageType.Critical));

                                // Each failed step records a critical message and returns 0, so
                                // callers must treat 0 as failure and read rlsBLLMessage for the
                                // reason.
                                return 0;
                            }

                        }
                        else
                        {
                            blnRetValue = false;
                            rlsBLLMessage.Add(new clsBLLMessage("Unable to insert account", clsEnum.enmMessageType.Critical));

                            return 0;
                        }
                    }
                    else
                    {
                        blnRetValue = false;
                        rlsBLLMessage.Add(new clsBLLMessage("Unable to insert credential", clsEnum.enmMessageType.Critical));

                        return 0;
                    }


                }


            }
            catch (Exception ex)
            {
                // Rethrows unchanged; no key is returned when an exception occurs.
                throw ex;
            }


        }


        /// <summary>
        /// Loads a company's accounts and then adds a display column, strAccountType, holding the
        /// readable name of each row's lngenmAccountType.
        /// </summary>
        public bool GetRowsByCompany(int vlngFKCompany, ref dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable rdtAccountsByCompany)
        {

            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();
            // Converts account-type enum values into display strings through a ref output.
            clsEnumConversion enumConversion = new clsEnumConversion();
            // Reused across all rows; each row receives whatever the conversion last wrote into
            // it.
            string strAccountType = "";

            try
            {
                // call the Select method on the DAL
                blnRetValue = objDALAccount.SelectAccountsByCompany(vlngFKCompany, ref rdtAccountsByCompany);

                // DataColumnCollection.Add throws DuplicateNameException if the table already has
                // a strAccountType column, so the same table cannot be passed in twice.
                DataColumn dcolAccountType = new DataColumn("strAccountType", typeof(string));
                rdtAccountsByCompany.Columns.Add(dcolAccountType);

                // A table with zero rows still gets the new column and simply skips this loop.
                foreach (DataRow drowAccountsByCompany in rdtAccountsByCompany.Rows)
                {
                    // The boxed column value is cast straight to AccountType; a DBNull in
                    // lngenmAccountType would throw InvalidCastException here.
                    enumConversion.GetAccountTypeFromEnum((GalneRen.Payroll.Enums.AccountType)drowAccountsByCompany["lngenmAccountType"], ref strAccountType);
                    // Writing through the untyped indexer is necessary because the added column
                    // has no typed property on the generated row class.
                    drowAccountsByCompany["strAccountType"] = strAccountType;


                }



            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;


        }

        /// <summary>
        /// Same as GetRowsByCompany but filtered by bureau key: the DAL select comes first, then
        /// the strAccountType column is added and filled row by row.
        /// </summary>
        public bool GetRowsByBureau(int vlngFKBureau, ref dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable rdtAccountsByBureau)
        {

            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();
            clsEnumConversion enumConversion = new clsEnumConversion();
            string strAccountType = "";

            try
            {
                // call the Select method on the DAL
                blnRetValue = objDALAccount.SelectAccountsByBureau(vlngFKBureau, ref rdtAccountsByBureau);

                // The add-column step throws DuplicateNameException on a table that already
                // carries strAccountType.
                DataColumn dcolAccountType = new DataColumn("strAccountType", typeof(string));
                rdtAccountsByBureau.Columns.Add(dcolAccountType);

                foreach (DataRow drowAccountsByBureau in rdtAccountsByBureau.Rows)
                {
                    // Each row's numeric account type is converted into its display string and
                    // stored on the same row.
                    enumConversion.GetAccountTypeFromEnum((GalneRen.Payroll.Enums.AccountType)drowAccountsByBureau["lngenmAccountType"], ref strAccountType);
                    drowAccountsByBureau["strAccountType"] = strAccountType;


                }



            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;


        }

        /// <summary>
        /// Same enrich-after-select pattern as the company and bureau readers, but the DAL call
        /// takes no filter key at all.
        /// </summary>
        public bool GetRowsByDB(ref dstxSelectAccountsByDB.spxSelectAccountsByDBDataTable rdtAccountsByDB)
        {

            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();
            clsEnumConversion enumConversion = new clsEnumConversion();
            string strAccountType = "";

            try
            {
                // call the Select method on the DAL
                blnRetValue = objDALAccount.SelectAccountsByDB(ref rdtAccountsByDB);

                // As in the other readers, the table passed in must not already contain a
                // strAccountType column.
                DataColumn dcolAccountType = new DataColumn("strAccountType", typeof(string));
                rdtAccountsByDB.Columns.Add(dcolAccountType);

                foreach (DataRow drowAccountsByDB in rdtAccountsByDB.Rows)
                {
                    enumConversion.GetAccountTypeFromEnum((GalneRen.Payroll.Enums.AccountType)drowAccountsByDB["lngenmAccountType"], ref strAccountType);
                    drowAccountsByDB["strAccountType"] = strAccountType;


                }



            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;


        }

        /// <summary>
        /// Saves a credential and its account in one SQL transaction and, only when the account is
        /// new, adds the account-to-company link. Any failed step rolls the whole transaction back,
        /// so a new account is never left without its credential or link.
        /// </summary>
        public bool SaveCompanyAccount(dstCredential.tblCredentialRow vdrCredential, dstAccount.tblAccountRow vdrAccount, int vintPKCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRetValue = true;
            // Declared outside the try so the catch block can roll it back; it stays null if the
            // failure happens before BeginTransaction.
            System.Data.SqlClient.SqlTransaction qrtnSQLTransaction = null;


            clsConnection objBLLConnection = new clsConnection();
            clsCredential objBLLCredential = new clsCredential();
            clsAccount objBLLAccount = new clsAccount();
            clsAccountCompany objBLLAccountCompany = new clsAccountCompany();
            dstCredential.tblCredentialDataTable dtCredential = new dstCredential.tblCredentialDataTable();
            dstAccount.tblAccountDataTable dtAccount = new dstAccount.tblAccountDataTable();
            dstAccountCompany.tblAccountCompanyDataTable dtAccountCompany = new dstAccountCompany.tblAccountCompanyDataTable();
            dstAccountCompany.tblAccountCompanyRow rowAccountCompany;
            int intPKInsertedRecord = 0;
            int intFKInsertedRecord = 0;
            int intPKInsertedAccountCompany = 0;

            string strConnectionString = "";
            System.Data.SqlClient.SqlConnection qcnnSQLConnection = null;

            try
            {
                // The connection string comes from clsConnection through a ref output.
                objBLLConnection.GetConnectionString(ref strConnectionString);

                // Declared outside the try so finally can dispose it whether the code commits,
                // rolls back or throws.
                qcnnSQLConnection = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand qcmdSQLCommand = qcnnSQLConnection.CreateCommand();
                // The connection must be open before BeginTransaction, which throws on a closed
                // connection.
                qcnnSQLConnection.Open();

                // This transaction and connection are passed by ref to every SaveRow below so all
                // writes share it.
                qrtnSQLTransaction = qcnnSQLConnection.BeginTransaction();
                qcmdSQLCommand.Transaction = qrtnSQLTransaction;

                bool blnIsInsert = false;

                // A key of 0 or less means insert; for example lngPKAccount = 0 marks a new
                // account, while 15 marks an update of account 15.
                if (!(vdrAccount.lngPKAccount > 0))
                {
                    blnIsInsert = true;
                }

                // The credential is always saved first, because a new account needs the credential
                // key it produces.
                if (objBLLCredential.SaveRow(vdrCredential, ref intPKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                {
                    // Only a new account takes the new credential key; an update keeps the
                    // lngFKCredential it already has.
                    if (blnIsInsert)
                        vdrAccount.lngFKCredential = intPKInsertedRecord;

                    // intFKInsertedRecord receives the new account key from InsertRow; on the
                    // update path it keeps its starting value of 0.
                    if (objBLLAccount.SaveRow(vdrAccount, ref intFKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                    {
                        // The link row is created only for a new account, so updating an existing
                        // account never adds a duplicate company link.
                        if (blnIsInsert)
                        {

                            rowAccountCompany = (dstAccountCompany.tblAccountCompanyRow)dtAccountCompany.NewRow();
                            rowAccountCompany.lngFKCompany = vintPKCompany;
                            // Uses the account key just produced by the insert, which exists only
                            // inside this uncommitted transaction.
                            rowAccountCompany.lngFKAccount = intFKInsertedRecord;

                            if (objBLLAccountCompany.SaveRow(rowAccountCompany, ref intPKInsertedAccountCompany, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                            {
                                // Commit happens only after all three writes succeed.
                                qrtnSQLTransaction.Commit();
                            }
                            else
                            {
                                // Rolling back here also removes the credential and account
                                // inserted earlier in this transaction.
                                qrtnSQLTransaction.Rollback();
                                blnRetValue = false;
                            }
                        }
                        else
                        {
                            // On update no link row is written, so committing the credential and
                            // account changes completes the save.
                            qrtnSQLTransaction.Commit();
                        }

                    }
                    else
                    {
                        // The account save failed after the credential save succeeded, so the
                        // rollback undoes the credential change too.
                        qrtnSQLTransaction.Rollback();
                        blnRetValue = false;
                    }

                }
                else
                {
                    // No explicit rollback here; the pending transaction ends when finally
                    // disposes the connection, and SqlConnection rolls back pending transactions
                    // on close.
                    blnRetValue = false;
                }
            }
            catch (Exception ex)
            {
                // An exception thrown before BeginTransaction leaves this null, so there is
                // nothing to roll back.
                if (qrtnSQLTransaction != null)
                    qrtnSQLTransaction.Rollback();
                throw ex;
            }
            finally
            {
                // Runs on every path, including after commit, rollback or rethrow, and releases
                // the connection.
                if (qcnnSQLConnection != null)
                    qcnnSQLConnection.Dispose();
            }
            return blnRetValue;
        }

        /// <summary>
        /// Bureau counterpart of SaveCompanyAccount: credential, then account, then an
        /// account-to-bureau link for new accounts only, all in one transaction that is rolled back
        /// on any failure.
        /// </summary>
        public bool SaveBureauAccount(dstCredential.tblCredentialRow vdrCredential, dstAccount.tblAccountRow vdrAccount, int vintFKBureau, ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRetValue = true;
            System.Data.SqlClient.SqlTransaction qrtnSQLTransaction = null;


            clsConnection objBLLConnection = new clsConnection();
            clsCredential objBLLCredential = new clsCredential();
            clsAccount objBLLAccount = new clsAccount();
            clsAccountBureau objBLLAccountBureau = new clsAccountBureau();
            dstCredential.tblCredentialDataTable dtCredential = new dstCredential.tblCredentialDataTable();
            dstAccount.tblAccountDataTable dtAccount = new dstAccount.tblAccountDataTable();
            dstAccountBureau.tblAccountBureauDataTable dtAccountBureau = new dstAccountBureau.tblAccountBureauDataTable();
            dstAccountBureau.tblAccountBureauRow rowAccountBureau;
            int intPKInsertedRecord = 0;
            int intFKInsertedRecord = 0;
            int intPKInsertedAccountBureau = 0;

            string strConnectionString = "";
            System.Data.SqlClient.SqlConnection qcnnSQLConnection = null;

            try
            {
                objBLLConnection.GetConnectionString(ref strConnectionString);

                qcnnSQLConnection = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand qcmdSQLCommand = qcnnSQLConnection.CreateCommand();
                qcnnSQLConnection.Open();

                qrtnSQLTransaction = qcnnSQLConnection.BeginTransaction();
                qcmdSQLCommand.Transaction = qrtnSQLTransaction;

                bool blnIsInsert = false;

                // A key of 0 or less selects the insert path, which sets the credential key and
                // adds the bureau link.
                if (!(vdrAccount.lngPKAccount > 0))
                {
                    blnIsInsert = true;
                }

                if (objBLLCredential.SaveRow(vdrCredential, ref intPKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                {
                    if (blnIsInsert)
                        vdrAccount.lngFKCredential = intPKInsertedRecord;

                    if (objBLLAccount.SaveRow(vdrAccount, ref intFKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                    {
                        if (blnIsInsert)
                        {

                            // The link row ties the bureau key passed in to the account key
                            // produced by the insert a few lines above.
                            rowAccountBureau = (dstAccountBureau.tblAccountBureauRow)dtAccountBureau.NewRow();
                            rowAccountBureau.lngFKBureau = vintFKBureau;
                            rowAccountBureau.lngFKAccount = intFKInsertedRecord;

                            if (objBLLAccountBureau.SaveRow(rowAccountBureau, ref intPKInsertedAccountBureau, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                            {
                                qrtnSQLTransaction.Commit();
                            }
                            else
                            {
                                // Rolling back undoes the credential and account writes made
                                // earlier in this transaction.
                                qrtnSQLTransaction.Rollback();
                                blnRetValue = false;
                            }
                        }
                        else
                        {
                            qrtnSQLTransaction.Commit();
                        }

                    }
                    else
                    {
                        qrtnSQLTransaction.Rollback();
                        blnRetValue = false;
                    }

                }
                else
                {
                    // A failed credential save leaves the pending transaction to the connection
                    // disposal in finally.
                    blnRetValue = false;
                }
            }
            catch (Exception ex)
            {
                if (qrtnSQLTransaction != null)
                    qrtnSQLTransaction.Rollback();
                throw ex;
            }
            finally
            {
                if (qcnnSQLConnection != null)
                    qcnnSQLConnection.Dispose();
            }
            return blnRetValue;
        }

        /// <summary>
        /// Same transactional credential, account and link sequence as the company and bureau
        /// savers, but the link is an AccountDB row that carries only the account key.
        /// </summary>
        public bool SaveDBAccount(dstCredential.tblCredentialRow vdrCredential, dstAccount.tblAccountRow vdrAccount, ref List<clsBLLMessage> rlsBLLMessage)
        {

            bool blnRetValue = true;
            System.Data.SqlClient.SqlTransaction qrtnSQLTransaction = null;


            clsConnection objBLLConnection = new clsConnection();
            clsCredential objBLLCredential = new clsCredential();
            clsAccount objBLLAccount = new clsAccount();
            clsAccountDB objBLLAccountDB = new clsAccountDB();
            dstCredential.tblCredentialDataTable dtCredential = new dstCredential.tblCredentialDataTable();
            dstAccount.tblAccountDataTable dtAccount = new dstAccount.tblAccountDataTable();
            dstAccountDB.tblAccountDBDataTable dtAccountDB = new dstAccountDB.tblAccountDBDataTable();
            dstAccountDB.tblAccountDBRow rowAccountDB;
            int intPKInsertedRecord = 0;
            int intFKInsertedRecord = 0;
            int intPKInsertedAccountDB = 0;

            string strConnectionString = "";
            System.Data.SqlClient.SqlConnection qcnnSQLConnection = null;

            try
            {
                objBLLConnection.GetConnectionString(ref strConnectionString);

                qcnnSQLConnection = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand qcmdSQLCommand = qcnnSQLConnection.CreateCommand();
                qcnnSQLConnection.Open();

                qrtnSQLTransaction = qcnnSQLConnection.BeginTransaction();
                qcmdSQLCommand.Transaction = qrtnSQLTransaction;

                bool blnIsInsert = false;

                // A key of 0 or less means a new account; only then are the credential key copied
                // and the AccountDB link written.
                if (!(vdrAccount.lngPKAccount > 0))
                {
                    blnIsInsert = true;
                }

                if (objBLLCredential.SaveRow(vdrCredential, ref intPKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                {
                    if (blnIsInsert)
                        vdrAccount.lngFKCredential = intPKInsertedRecord;

                    if (objBLLAccount.SaveRow(vdrAccount, ref intFKInsertedRecord, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                    {
                        if (blnIsInsert)
                        {

                            // The AccountDB row gets only its account foreign key before being
                            // saved in the shared transaction.
                            rowAccountDB = (dstAccountDB.tblAccountDBRow)dtAccountDB.NewRow();
                            rowAccountDB.lngFKAccount = intFKInsertedRecord;

                            if (objBLLAccountDB.SaveRow(rowAccountDB, ref intPKInsertedAccountDB, ref rlsBLLMessage, ref qcnnSQLConnection, ref qrtnSQLTransaction))
                            {
                                qrtnSQLTransaction.Commit();
                            }
                            else
                            {
                                // Rolls back the whole chain, so a new credential and account
                                // without their AccountDB link are never committed.
                                qrtnSQLTransaction.Rollback();
                                blnRetValue = false;
                            }
                        }
                        else
                        {
                            qrtnSQLTransaction.Commit();
                        }

                    }
                    else
                    {
                        qrtnSQLTransaction.Rollback();
                        blnRetValue = false;
                    }

                }
                else
                {
                    // Without a rollback call here, the transaction ends when finally disposes the
                    // connection.
                    blnRetValue = false;
                }
            }
            catch (Exception ex)
            {
                if (qrtnSQLTransaction != null)
                    qrtnSQLTransaction.Rollback();
                throw ex;
            }
            finally
            {
                if (qcnnSQLConnection != null)
                    qcnnSQLConnection.Dispose();
            }
            return blnRetValue;
        }


        /// <summary>
        /// Reports whether the chosen scope already holds an account of the given type. The
        /// credential type picks the scope: Bureau uses only vlngFKBureau, Company uses only
        /// vlngFKCompany, and DB uses neither key.
        /// </summary>
        public bool IsAccountTypeAlreadyPresent(GalneRen.Payroll.Enums.AccountType venmAccountType, GalneRen.Payroll.Enums.CredentialType venmCredentialType, int vlngFKCompany, int vlngFKBureau)
        {
            // Stays false for any credential type the switch does not list and whenever a reader
            // returns false.
            bool blnRetValue = false;
            clsAccount objBLLAccount = new clsAccount();
            dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable dtAccountsByBureau = new dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable();
            dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable dtAccountsByCompany = new dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable();
            dstxSelectAccountsByDB.spxSelectAccountsByDBDataTable dtAccountsByDB = new dstxSelectAccountsByDB.spxSelectAccountsByDBDataTable();

            try
            {
                switch (venmCredentialType)
                {
                    case GalneRen.Payroll.Enums.CredentialType.Bureau:
                        // The reader also adds strAccountType to this fresh local table, which is
                        // harmless because the table is used only for the count.
                        if (objBLLAccount.GetRowsByBureau(vlngFKBureau, ref dtAccountsByBureau))
                        {
                            // True as soon as one row matches; for example, rows of types A and B
                            // and a request for B give a count of 1, so the result is true.
                            if (dtAccountsByBureau.Where(r => r.lngenmAccountType == (int)venmAccountType).Count() > 0)
                            {
                                blnRetValue = true;
                            }
                        }
                        break;

                    case GalneRen.Payroll.Enums.CredentialType.Company:

                        // Company scope: this reads only the company's accounts and compares their
                        // numeric type with the requested enum value.
                        if (objBLLAccount.GetRowsByCompany(vlngFKCompany, ref dtAccountsByCompany))
                        {
                            if (dtAccountsByCompany.Where(r => r.lngenmAccountType == (int)venmAccountType).Count() > 0)
                            {
                                blnRetValue = true;
                            }
                        }
                        break;

                    case GalneRen.Payroll.Enums.CredentialType.DB:

                        // DB scope reads accounts with no filter key, so both key parameters are
                        // ignored on this path.
                        if (objBLLAccount.GetRowsByDB(ref dtAccountsByDB))
                        {
                            if (dtAccountsByDB.Where(r => r.lngenmAccountType == (int)venmAccountType).Count() > 0)
                            {
                                blnRetValue = true;
                            }
                        }
                        break;
                }
            }
            catch (Exception SQLexc)
            {

                // Any exception, SQL or otherwise, is rethrown unchanged.
                throw SQLexc;
            }



            return blnRetValue;

        }
        #region "Pensions"

        /// <summary>
        /// Private DAL wrapper returning the pension-sync intermediary rows;
        /// GetPensionSyncIntermediaryID is its only caller in this class.
        /// </summary>
        private bool GetPensionSyncIntermediaryRecord(ref dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryDataTable rdtPensionSyncIntermediary)
        {

            bool blnReturn = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {
                // call the Select method on the DAL
                blnReturn = objDALAccount.SelectPensionSyncIntermediary(ref rdtPensionSyncIntermediary);
            }
            catch (SqlException SQLexc)
            {
                blnReturn = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                throw exc;
            }
            return blnReturn;

        }

        /// <summary>
        /// Returns the intermediary identifier through the ref string, and returns false when the
        /// record lookup reports failure.
        /// </summary>
        public bool GetPensionSyncIntermediaryID(ref string rintIntermediaryID)
        {
            bool blnReturn = true;
            clsAccount objBLLAccount = new clsAccount();
            dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryDataTable dtIntermediaryRecord = new dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryDataTable();
            dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryRow rowIntermediaryRecord;
            GalneRen.clsGeneric objGalneRen = new GalneRen.clsGeneric();
            clsConfiguration objBLLConfiguration = new clsConfiguration();

            try
            {
                // Both conditions must hold to skip the database: the developer check and the
                // QNet7 feature set.
                if (objGalneRen.IsTalmevikDeveloper() && objBLLConfiguration.GetFeatureSet() == FeatureSet.QNet7)
                {
                    // On that path a fixed literal is returned, and the database is not read.
                    rintIntermediaryID = "YOUR_PENSION_SYNC_INTERMEDIARY_ID";
                }
                else
                {
                    // Calling the private method on another instance works because private access
                    // in C# is per class, not per instance.
                    if (objBLLAccount.GetPensionSyncIntermediaryRecord(ref dtIntermediaryRecord))
                    {
                        // Only row 0 is read; its strIdentifier becomes the result.
                        rowIntermediaryRecord = (dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryRow)dtIntermediaryRecord.Rows[0];
                        rintIntermediaryID = rowIntermediaryRecord.strIdentifier;
                    }
                    else
                    {
                        // On failure the ref string keeps whatever value the caller passed in.
                        blnReturn = false;
                    }
                }
            }
            catch (Exception exc)
            {
                throw exc;
            }

            return blnReturn;
        }
        #endregion


        /// <summary>
        /// Assigns a new GUID identifier when the row has none, and leaves any non-empty identifier
        /// unchanged. InsertRow calls it just before the DAL insert.
        /// </summary>
        public void InsertAccountGuid(ref dstAccount.tblAccountRow vdrAccount)
        {

            try
            {
                // Catches both null and empty strings; for example "" gets a fresh GUID, while
                // "abc" is left as it is.
                if (String.IsNullOrEmpty(vdrAccount.strIdentifier) == true)
                {
                    vdrAccount.strIdentifier = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException)
            {
                // A typed dataset row throws StrongTypingException when the column holds DBNull,
                // so a DBNull identifier also gets a new GUID.
                vdrAccount.strIdentifier = Guid.NewGuid().ToString();
            }
            catch (InvalidCastException)
            {
                // An InvalidCastException from the typed getter is treated the same way and also
                // produces a new GUID.
                vdrAccount.strIdentifier = Guid.NewGuid().ToString();
            }
        }


        /// <summary>
        /// Same rule for the Account object overload: a null or empty identifier gets a GUID, and
        /// an existing value is kept.
        /// </summary>
        public void InsertAccountGuid(ref Account vobjAccount)
        {
            try
            {
                if (String.IsNullOrEmpty(vobjAccount.strIdentifier) == true)
                {
                    vobjAccount.strIdentifier = Guid.NewGuid().ToString();
                }
            }
            catch (System.Data.StrongTypingException)
            {
                // These catches mirror the row overload so that any of these getter failures still
                // ends with an identifier assigned.
                vobjAccount.strIdentifier = Guid.NewGuid().ToString();
            }
            catch (InvalidCastException)
            {
                vobjAccount.strIdentifier = Guid.NewGuid().ToString();
            }
        }


        /// <summary>
        /// Resets the foreign keys, the type and the identifier to zero or empty values, leaving
        /// lngPKAccount alone, so SaveRow still routes on whatever key the row already has.
        /// </summary>
        public bool SetRowDefaults(ref dstAccount.tblAccountRow rdrAccount)
        {
            bool blnRetValue = true;

            try
            {
                rdrAccount.lngFKCredential = 0;
                rdrAccount.lngenmAccountType = 0;
                // An empty identifier means InsertAccountGuid will assign a GUID if this row is
                // later inserted.
                rdrAccount.strIdentifier = "";
                rdrAccount.lngFKAccountPreviousYear = 0;
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }



        /// <summary>
        /// Loads the single account with key vintPK into the caller's typed table through the DAL.
        /// </summary>
        public bool GetAccountRow(int vintPK, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectRow(vintPK, ref rdtAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;

        }


        /// <summary>
        /// Object-list overload of the single-row read; the DAL fills rlsAccount.
        /// </summary>
        public bool GetAccountRow(int vintPK, ref List<Account> rlsAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectRow(vintPK, ref rlsAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Unfiltered read of all account rows into the caller's typed table.
        /// </summary>
        public bool GetAccountRows(ref dstAccount.tblAccountDataTable rdtAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectRows(ref rdtAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Unfiltered read of all accounts into the caller's object list.
        /// </summary>
        public bool GetAccountRows(ref List<Account> rlsAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectRows(ref rlsAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Deletes the account with key vintPK through the DAL and returns its flag; no validation
        /// runs first.
        /// </summary>
        public bool DeleteAccountRow(int vintPK)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {
                blnRetValue = objDALAccount.DeleteRow(vintPK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;

        }

        /// <summary>
        /// Calls the DAL's DeleteRows with no filter argument and returns its flag.
        /// </summary>
        public bool DeleteAccountRows()
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {
                blnRetValue = objDALAccount.DeleteRows();

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }



        /// <summary>
        /// Validates first, then assigns a GUID if needed, then inserts; the new key comes back
        /// through rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();


            try
            {
                // A failed validation returns false without touching the database; the message
                // list is handed to the validator.
                if (objBLLAccountValidate.ValidateAccount(vdrAccount, ref rlsBLLMessage))
                {
                    // This runs after validation, so the validator sees the identifier exactly as
                    // the caller supplied it.
                    InsertAccountGuid(ref vdrAccount);
                    // The DAL writes the new primary key into rintPKRowJustInserted.
                    blnRetValue = objDALAccount.InsertRow(vdrAccount, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Same validate, fill GUID, insert order for an Account object.
        /// </summary>
        public bool InsertRow(Account vobjAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();


            try
            {
                if (objBLLAccountValidate.ValidateAccount(vobjAccount, ref rlsBLLMessage))
                {
                    InsertAccountGuid(ref vobjAccount);
                    blnRetValue = objDALAccount.InsertRow(vobjAccount, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Transactional insert: the same steps as the plain overload, but the DAL write uses the
        /// caller's connection and transaction, so commit and rollback stay with the caller.
        /// </summary>
        public bool InsertRow(dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();


            try
            {
                if (objBLLAccountValidate.ValidateAccount(vdrAccount, ref rlsBLLMessage))
                {
                    InsertAccountGuid(ref vdrAccount);
                    // Passing the connection and transaction lets this insert be undone by the
                    // caller's rollback.
                    blnRetValue = objDALAccount.InsertRow(vdrAccount, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetValue = false;
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Account-object version of the transactional insert; the caller owns commit and rollback.
        /// </summary>
        public bool InsertRow(Account vobjAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();


            try
            {
                if (objBLLAccountValidate.ValidateAccount(vobjAccount, ref rlsBLLMessage))
                {
                    InsertAccountGuid(ref vobjAccount);
                    blnRetValue = objDALAccount.InsertRow(vobjAccount, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }



        /// <summary>
        /// Validates and updates; unlike InsertRow it never assigns a GUID, so an empty identifier
        /// is written as it stands.
        /// </summary>
        public bool UpdateRow(dstAccount.tblAccountRow vdrAccount, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();

            try
            {
                if (objBLLAccountValidate.ValidateAccount(vdrAccount, ref rlsBLLMessage))
                {

                    // Returns the DAL's update flag; no key is reported because the row already
                    // has one.
                    blnRetValue = objDALAccount.UpdateRow(vdrAccount);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Account-object update: validation first, then the DAL update.
        /// </summary>
        public bool UpdateRow(Account vobjAccount, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();

            try
            {
                if (objBLLAccountValidate.ValidateAccount(vobjAccount, ref rlsBLLMessage))
                {

                    blnRetValue = objDALAccount.UpdateRow(vobjAccount);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Update inside the caller's transaction; a validation failure returns false and leaves
        /// the transaction for the caller to handle.
        /// </summary>
        public bool UpdateRow(dstAccount.tblAccountRow vdrAccount, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();

            try
            {
                if (objBLLAccountValidate.ValidateAccount(vdrAccount, ref rlsBLLMessage))
                {

                    blnRetValue = objDALAccount.UpdateRow(vdrAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Account-object update inside the caller's connection and transaction.
        /// </summary>
        public bool UpdateRow(Account vobjAccount, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            // create the Data Access Layer (DAL) object
            clsDALAccount objDALAccount = new clsDALAccount();

            // create the validation object
            clsAccountValidate objBLLAccountValidate = new clsAccountValidate();

            try
            {
                if (objBLLAccountValidate.ValidateAccount(vobjAccount, ref rlsBLLMessage))
                {

                    blnRetValue = objDALAccount.UpdateRow(vobjAccount, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Routes on the primary key: a key greater than 0 updates, and 0 or less inserts.
        /// </summary>
        public bool SaveRow(dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            try
            {
                // For example, lngPKAccount = 7 updates account 7, and rintPKRowJustInserted keeps
                // its incoming value because only the insert path writes it.
                if (vdrAccount.lngPKAccount > 0)
                {
                    blnRetValue = UpdateRow(vdrAccount, ref rlsBLLMessage);
                }
                else
                {
                    // On the insert path the new key comes back through rintPKRowJustInserted.
                    blnRetValue = InsertRow(vdrAccount, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;

        }


        /// <summary>
        /// Same key-based routing for the Account object overload.
        /// </summary>
        public bool SaveRow(Account vobjAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetValue = true;

            try
            {
                if (vobjAccount.lngPKAccount > 0)
                {
                    blnRetValue = UpdateRow(vobjAccount, ref rlsBLLMessage);
                }
                else
                {
                    blnRetValue = InsertRow(vobjAccount, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;

        }

        /// <summary>
        /// Transactional router used by the company, bureau and DB savers; both paths receive the
        /// caller's connection and transaction.
        /// </summary>
        public bool SaveRow(dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            try
            {
                if (vdrAccount.lngPKAccount > 0)
                {
                    blnRetValue = UpdateRow(vdrAccount, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // When this insert succeeds, rintPKRowJustInserted holds a key that exists
                    // only inside the caller's open transaction.
                    blnRetValue = InsertRow(vdrAccount, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;

        }


        /// <summary>
        /// Account-object transactional router: a key above 0 updates, and any other key inserts.
        /// </summary>
        public bool SaveRow(Account vobjAccount, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRetValue = true;

            try
            {
                if (vobjAccount.lngPKAccount > 0)
                {
                    blnRetValue = UpdateRow(vobjAccount, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRetValue = InsertRow(vobjAccount, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Reads the accounts whose credential foreign key equals vintFK.
        /// </summary>
        public bool GetRowsByFKCredential(int vintFK, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectByFKCredential(vintFK, ref rdtAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }

        /// <summary>
        /// Reads the accounts whose previous-year account foreign key equals vintFK.
        /// </summary>
        public bool GetRowsByFKAccountPreviousYear(int vintFK, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectByFKAccountPreviousYear(vintFK, ref rdtAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }
        /// <summary>
        /// Reads the accounts whose account type equals the raw integer venm, with no enum
        /// conversion.
        /// </summary>
        public bool GetRowsByEnumAccountType(int venm, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.SelectByEnumAccountType(venm, ref rdtAccount);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }


        /// <summary>
        /// Deletes every account tied to credential vintFK through the DAL.
        /// </summary>
        public bool DeleteRowsByFKCredential(int vintFK)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.DeleteByFKCredential(vintFK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }
        /// <summary>
        /// Deletes every account whose previous-year account key is vintFK.
        /// </summary>
        public bool DeleteRowsByFKAccountPreviousYear(int vintFK)
        {
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();

            try
            {

                blnRetValue = objDALAccount.DeleteByFKAccountPreviousYear(vintFK);
            }
            catch (SqlException SQLexc)
            {
                blnRetValue = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                blnRetValue = false;
                throw exc;
            }

            return blnRetValue;
        }



        /// <summary>
        /// Returns the identifier of the TALMEVIK account for company key 1, taken from the first
        /// returned row. Returns null when the select reports failure.
        /// </summary>
        public String GetPortalAccountRow()
        {
            // Holds the DAL flag only to decide whether row 0 should be read.
            bool blnRetValue = true;

            // create the component DAL object
            clsDALAccount objDALAccount = new clsDALAccount();
            // A fresh local table, so the result depends only on this one select.
            dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable dtAccountLogin =
                new dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable();

            // Stays null when the select reports failure, which is how callers detect that no
            // identifier was found.
            String strAccountGuid = null;

            try
            {

                // The company key 1 and the Portal account type are fixed here; no argument can
                // change them.
                blnRetValue = objDALAccount.SelectByAccountTypeForCompany(1, GalneRen.Payroll.Enums.AccountType.Portal, ref dtAccountLogin);

                if (blnRetValue == true)
                {
                    // Only row 0's identifier is returned; any further rows are ignored.
                    strAccountGuid = dtAccountLogin[0].strIdentifier;
                }
            }
            catch (SqlException SQLexc)
            {
                throw SQLexc;
            }
            catch (Exception exc)
            {
                throw exc;
            }

            // Returns either the identifier string or null; exceptions are rethrown rather than
            // mapped to null.
            return strAccountGuid;
        }
    }
}
