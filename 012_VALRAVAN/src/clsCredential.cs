/*
 * Provides the business layer for credential records. Every read, delete, insert, update and save
 * here goes to a new IXVENOR.clsDALCredential created inside the method, so the class keeps no
 * state and its calls need no set order. Most operations come as a pair: one form takes the typed
 * dstCredential table or row, and the other takes IXVENOR.Lists.Table.Credential objects. Inserts
 * and updates reach the data layer only after clsCredentialValidate accepts the record, and
 * SaveRow chooses between them from the primary key. Exceptions are rethrown, so the bool result
 * only reports the outcome of validation or the data layer.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard.dstCredentialTableAdapters;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Declares no fields, so one instance can be reused for any number of calls and nothing is
    /// carried from one call to the next by this class.
    /// </summary>
    public class clsCredential
    {
        /// <summary>
        /// Fills a typed credential row with starting values: both string columns become empty and
        /// the previous-year key becomes 0. It returns true once every assignment succeeds. An
        /// exception from a column setter is rethrown rather than turned into a false result. The
        /// row arrives by ref, but the method only writes its columns and never swaps the
        /// reference.
        /// </summary>
        public bool SetRowDefaults(ref dstCredential.tblCredentialRow rdrCredential)
        {
            bool blnReturn = true;

            // Each method in this class uses the same error shape: a SqlException or any other
            // exception is rethrown to the caller. The final return statement is therefore reached
            // only on a path with no exception.
            try
            {
                rdrCredential.strUsername = "";
                rdrCredential.strPassword = "";
                rdrCredential.lngFKCredentialPreviousYear = 0;
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }

            return blnReturn;
        }

        /// <summary>
        /// Loads the credential row whose key equals vintPK into the caller's typed table by
        /// forwarding both arguments to the data layer's SelectRow. The bool returned is exactly
        /// what that call reports. Because the table goes by ref, the caller should read
        /// rdtCredential after the call rather than a reference taken before it.
        /// </summary>
        public bool GetCredentialRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable rdtCredential)
        {
            bool blnReturn = true;
            // A new data-layer object is created on every call, so this class shares no connection
            // or cached data between requests.
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.SelectRow(vintPK, ref rdtCredential);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Does the same key lookup as the typed-table form, but the result is delivered as
        /// Credential objects in rlsCredential through the list overload of SelectRow.
        /// </summary>
        public bool GetCredentialRow(int vintPK, ref List<IXVENOR.Lists.Table.Credential> rlsCredential)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.SelectRow(vintPK, ref rlsCredential);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Asks the data layer for credential rows through SelectRows, which takes no key or
        /// filter, and places the result in the caller's typed table. The caller's table is passed
        /// by ref and the data layer's bool is returned unchanged.
        /// </summary>
        public bool GetCredentialRows(ref IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable rdtCredential)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.SelectRows(ref rdtCredential);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Does the same unfiltered request as the typed-table form, but the rows come back as
        /// Credential objects in the caller's list.
        /// </summary>
        public bool GetCredentialRows(ref List<IXVENOR.Lists.Table.Credential> rlsCredential)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.SelectRows(ref rlsCredential);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes the credential with key vintPK by forwarding the key directly. This class does
        /// no validation and no existence check, so the result depends entirely on what DeleteRow
        /// reports.
        /// </summary>
        public bool DeleteCredentialRow(int vintPK)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Calls the parameterless DeleteRows and returns its result. Nothing in this method
        /// narrows the request or asks for confirmation before it reaches the data layer.
        /// </summary>
        public bool DeleteCredentialRows()
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Validates the typed row first and inserts it only when validation passes. Example: if
        /// ValidateCredential returns false, the data layer is never called and the method returns
        /// false. In that case rintPKRowJustInserted keeps whatever value the caller passed in,
        /// such as 0, and rlsBLLMessage holds whatever the validator left in it.
        /// </summary>
        public bool InsertRow(dstCredential.tblCredentialRow vdrCredential,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                // The message list goes to the validator by ref, so after a false result the
                // caller reads the validator's messages from its own variable.
                if (objValidate.ValidateCredential(vdrCredential, ref rlsBLLMessage))
                {
                    // rintPKRowJustInserted is handed to the data layer by ref, so the new key is
                    // returned only on this path.
                    vblnReturn = objCredential.InsertRow(vdrCredential, ref rintPKRowJustInserted);
                }
                else
                {
                    // A rejected record is reported as false, not as an exception. Callers must
                    // therefore check both the result and the message list.
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Does the same validate-then-insert sequence as the typed-row form, but for a single
        /// Credential object. It uses the object overloads of both the validator and the data
        /// layer.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Credential vobjCredential,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vobjCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.InsertRow(vobjCredential, ref rintPKRowJustInserted);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Uses the same validate-then-insert flow, but sends the caller's SqlConnection and
        /// SqlTransaction to the data layer so the insert runs inside that transaction. This method
        /// never opens, commits, rolls back or disposes them, so the caller keeps full ownership
        /// and decides what happens after a false result.
        /// </summary>
        public bool InsertRow(dstCredential.tblCredentialRow vdrCredential,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                // Validation runs before any database work, so a rejected row leaves the caller's
                // transaction untouched by this method.
                if (objValidate.ValidateCredential(vdrCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.InsertRow(vdrCredential, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Provides the transactional insert for a Credential object, with the same ownership rule:
        /// the connection and transaction pass through by ref and are never ended here.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.Credential vobjCredential,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vobjCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.InsertRow(vobjCredential, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Validates the typed row and, only when it passes, forwards it to the data layer's
        /// UpdateRow. This method never reads lngPKCredential, so the record that gets changed is
        /// decided entirely inside the data layer.
        /// </summary>
        public bool UpdateRow(dstCredential.tblCredentialRow vdrCredential,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vdrCredential, ref rlsBLLMessage))
                {
                    // Update has no key output, unlike insert, because the row already carries its
                    // key.
                    vblnReturn = objCredential.UpdateRow(vdrCredential);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Performs the same validate-then-update sequence for a Credential object. A false result
        /// without an exception means either that validation rejected the object or that UpdateRow
        /// reported failure.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Credential vobjCredential,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vobjCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.UpdateRow(vobjCredential);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Provides the transactional update for a typed row. The caller's connection and
        /// transaction are forwarded by ref and left open, so committing or rolling back stays with
        /// the caller.
        /// </summary>
        public bool UpdateRow(dstCredential.tblCredentialRow vdrCredential,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vdrCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.UpdateRow(vdrCredential, ref rcnn, ref rtrn);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Provides the transactional update for a Credential object. Validation still runs before
        /// the data layer sees the caller's transaction.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.Credential vobjCredential,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            bool vblnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            clsCredentialValidate objValidate = new clsCredentialValidate();

            try
            {
                if (objValidate.ValidateCredential(vobjCredential, ref rlsBLLMessage))
                {
                    vblnReturn = objCredential.UpdateRow(vobjCredential, ref rcnn, ref rtrn);
                }
                else
                {
                    vblnReturn = false;
                }
            }
            catch (SqlException exc)
            {
                vblnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                vblnReturn = false;
                throw exc;
            }
            return vblnReturn;
        }

        /// <summary>
        /// Chooses between update and insert from the row's primary key and returns that path's
        /// result. Example: a key of 42 goes to UpdateRow, and rintPKRowJustInserted keeps the
        /// caller's value. A key of 0 or -3 goes to InsertRow, which can set rintPKRowJustInserted
        /// to the new key.
        /// </summary>
        public bool SaveRow(dstCredential.tblCredentialRow vdrCredential,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // Only a strictly positive key counts as an existing record, so a negative key is
                // treated the same as 0 and triggers an insert.
                if (vdrCredential.lngPKCredential > 0)
                {
                    blnReturn = this.UpdateRow(vdrCredential, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = this.InsertRow(vdrCredential, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }

            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Applies the same key test to a Credential object. Both branches pass the caller's
        /// message list through, so validation messages reach the caller whichever path is taken.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Credential vobjCredential,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                if (vobjCredential.lngPKCredential > 0)
                {
                    blnReturn = this.UpdateRow(vobjCredential, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjCredential, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }

            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Makes the same insert-or-update choice as the non-transactional form, but both branches
        /// receive the caller's connection and transaction. A batch of saves can therefore share
        /// one transaction that the caller ends.
        /// </summary>
        public bool SaveRow(dstCredential.tblCredentialRow vdrCredential,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage,
                            ref SqlConnection rcnn,
                            ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vdrCredential.lngPKCredential > 0)
                {
                    // The update branch has no key output, so rintPKRowJustInserted is left as the
                    // caller supplied it.
                    blnReturn = this.UpdateRow(vdrCredential, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vdrCredential, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }

            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Provides the transactional save for a Credential object, choosing update for keys above
        /// 0 and insert otherwise. The connection and transaction are forwarded unchanged to
        /// whichever branch runs.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.Credential vobjCredential,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage,
                            ref SqlConnection rcnn,
                            ref SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                if (vobjCredential.lngPKCredential > 0)
                {
                    blnReturn = this.UpdateRow(vobjCredential, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjCredential, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }

            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Fetches the credential rows whose previous-year key equals vintFK into the caller's
        /// typed table, through the data layer's SelectByFKCredentialPreviousYear. Only the
        /// typed-table form of this lookup exists in this class.
        /// </summary>
        public bool GetRowsByFKCredentialPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable rdtCredential)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.SelectByFKCredentialPreviousYear(vintFK, ref rdtCredential);

            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }

        /// <summary>
        /// Deletes the credential rows whose previous-year key equals vintFK by forwarding the key,
        /// and returns the data layer's result. No validation or existence check happens here.
        /// </summary>
        public bool DeleteRowsByFKCredentialPreviousYear(int vintFK)
        {
            bool blnReturn = true;
            IXVENOR.clsDALCredential objCredential = new IXVENOR.clsDALCredential();
            try
            {
                blnReturn = objCredential.DeleteByFKCredentialPreviousYear(vintFK);
            }
            catch (SqlException exc)
            {
                blnReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                blnReturn = false;
                throw exc;
            }
            return blnReturn;
        }
    }
}
