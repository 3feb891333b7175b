using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Xml.Serialization;
using IXVENOR;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN
{
    /// <summary>
    /// Business-layer wrapper over clsDALVariant. Every public method builds its own data-access
    /// object, and the validated write paths run clsVariantValidate first. Each method returns
    /// false only when validation or the data layer reports failure; any exception is rethrown to
    /// the caller.
    /// </summary>
    public class clsVariant
    {
        #region SetRowDefaults

        /// <summary>
        /// This functionation will set the row as a default
        /// </summary>
        /// <param name="rdrVariant">The data row that we will copy defualts to</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstVariant.tblVariantRow rdrVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            try
            {
                // Every column is given a value so that the row holds no nulls before it is added
                // to its table. Strings become empty, flags false, and numbers zero.
                rdrVariant.lngVariantType = 0;
                rdrVariant.strApplicationTitle = "";
                rdrVariant.blnEnableVPLink = false;
                rdrVariant.strVPFileLocation = "";
                rdrVariant.blnVPImportLocked = false;
                rdrVariant.blnBatchImportLocked = false;
                rdrVariant.strBatchLockedUser = "";
                rdrVariant.strBatchPath = "";
                rdrVariant.strImportFilePath = "";
                rdrVariant.strPaySSFilePath = "";
                rdrVariant.strCSVEmployeeImportPath = "";
                rdrVariant.strCSVCompanyExportPath = "";
                rdrVariant.strCompanyName = "";
                rdrVariant.strTelephoneNumber = "";
                rdrVariant.strRenewWebsite = "";
                rdrVariant.strOrderformWebsite = "";
                rdrVariant.strBulletinWebsite = "";
                // Zero is stored for the previous-year link; this method does not check for a
                // matching record.
                rdrVariant.lngFKVariantPreviousYear = 0;
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of SetRowDefaults

        #endregion

        #region Select

        /// <summary>
        /// This function will retrieve a row (based on its primary key) of the Variant table
        /// </summary>
        /// <param name="vintPK">an integer variable containing the selected row to be retrieved</param>
        /// <param name="rdtVariant">a reference parameter containing the requested row</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool GetVariantRow(int vintPK, ref IXVENOR.Datasets.Standard.dstVariant.tblVariantDataTable rdtVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // The result of the data layer is passed back as is. The requested row is placed
                // into rdtVariant.
                blnSuccessful = objDALVariant.SelectRow(vintPK, ref rdtVariant);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of GetVariantRow

        /// <summary>
        /// This function will retrieve a row (based on its primary key) of the Variant table
        /// </summary>
        /// <param name="vintPK">an integer variable containing the selected row to be retrieved</param>
        /// <param name="rlsVariant">a reference parameter containing the requested row</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool GetVariantRow(int vintPK, ref List<IXVENOR.Lists.Table.Variant> rlsVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Same lookup as the data-table overload, but the result is filled into the list
                // instead.
                blnSuccessful = objDALVariant.SelectRow(vintPK, ref rlsVariant);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of GetVariantRow

        /// <summary>
        /// This functiontion will RETRIEVE one or more rows of data from the tblVariant table
        /// </summary>
        /// <param name="rdtVariant">Mandatory.  A reference to the dataset that will receive the data rows requested.</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool GetVariantRows(ref IXVENOR.Datasets.Standard.dstVariant.tblVariantDataTable rdtVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Reads the variant rows into the supplied table. This method applies no filter.
                blnSuccessful = objDALVariant.SelectRows(ref rdtVariant);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of GetVariantRows

        /// <summary>
        /// This function will RETRIEVE one or more rows of data from the tblVariant table
        /// </summary>
        /// <param name="rlsVariant">Mandatory.  A reference to the dataset that will receive the data rows requested.</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool GetVariantRows(ref List<IXVENOR.Lists.Table.Variant> rlsVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Reads the variant rows into the supplied list. This method applies no filter.
                blnSuccessful = objDALVariant.SelectRows(ref rlsVariant);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of GetVariantRows

        #endregion

        #region Delete

        /// <summary>
        /// This function will DELETE the specified row from the tblVariant table
        /// </summary>
        /// <param name="vintPK">Mandatory.  specifies the primary key of the row to be deleted.</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool DeleteVariantRow(int vintPK)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Deletes by primary key without validation. The data layer's result is returned
                // unchanged.
                blnSuccessful = objDALVariant.DeleteRow(vintPK);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of DeleteVariantRow

        /// <summary>
        /// This function will DELETE all rows from the tblVariant table
        /// </summary>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool DeleteVariantRows()
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Removes every variant record. After this, GetVariantType cannot find the record
                // named by the configuration.
                blnSuccessful = objDALVariant.DeleteRows();
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of DeleteVariantRows

        #endregion

        #region Insert

        /// <summary>
        /// This function will INSERT one new row into the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be inserted</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that contains the new row's primary key</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Validation runs before any database work. When it fails, no insert is attempted
                // and the reasons are added to rlsBLLMessage.
                if (objValidate.ValidateVariant(vdrVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.InsertRow(vdrVariant, ref rintPKRowJustInserted);
                }
                else
                {
                    // A validation failure returns false without throwing. Callers must read
                    // rlsBLLMessage to learn why.
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of InsertRow

        /// <summary>
        /// This function will INSERT one new row into the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be inserted</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that contains the new row's primary key</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool InsertRow(IXVENOR.Lists.Table.Variant vobjVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // The list-object overload validates the same way before inserting. On failure,
                // nothing is written and the messages go into rlsBLLMessage.
                if (objValidate.ValidateVariant(vobjVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.InsertRow(vobjVariant, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of InsertRow

        /// <summary>
        /// This function will INSERT one new row into the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be inserted</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that contains the new row's primary key</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Validation happens before the caller's transaction is used, so a rejected row
                // leaves the transaction untouched.
                if (objValidate.ValidateVariant(vdrVariant, ref rlsBLLMessage))
                {
                    // The connection and transaction are only passed through. This method neither
                    // commits, rolls back nor closes them; that stays with the caller.
                    blnSuccessful = objDALVariant.InsertRow(vdrVariant, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of InsertRow

        /// <summary>
        /// This function will INSERT one new row into the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be inserted</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that contains the new row's primary key</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool InsertRow(IXVENOR.Lists.Table.Variant vobjVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Rejected rows never reach the caller's transaction. Valid rows are inserted
                // inside it, and commit or rollback remains the caller's job.
                if (objValidate.ValidateVariant(vobjVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.InsertRow(vobjVariant, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of InsertRow

        #endregion

        #region Update

        /// <summary>
        /// This function will UPDATE one existing row into the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be updated</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Updates go through the same validation as inserts. An invalid row is never sent
                // to the data layer.
                if (objValidate.ValidateVariant(vdrVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.UpdateRow(vdrVariant);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of UpdateRow

        /// <summary>
        /// This function will UPDATE one existing row into the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be updated</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.Variant vobjVariant, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Validation first. On failure, the update is skipped and false is returned with
                // the messages filled in.
                if (objValidate.ValidateVariant(vobjVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.UpdateRow(vobjVariant);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of UpdateRow

        /// <summary>
        /// This function will UPDATE one existing row into the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be updated</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Validation runs before the caller's transaction is touched, so a rejected update
                // leaves it as it was.
                if (objValidate.ValidateVariant(vdrVariant, ref rlsBLLMessage))
                {
                    // The transaction is only handed on here. Committing or rolling back is left
                    // to the caller.
                    blnSuccessful = objDALVariant.UpdateRow(vdrVariant, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of UpdateRow

        /// <summary>
        /// This function will UPDATE one existing row into the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be updated</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.Variant vobjVariant, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            clsVariantValidate objValidate = new clsVariantValidate();
            try
            {
                // Same order as the other update overloads: validate, then update inside the
                // caller's transaction. No commit or rollback happens here.
                if (objValidate.ValidateVariant(vobjVariant, ref rlsBLLMessage))
                {
                    blnSuccessful = objDALVariant.UpdateRow(vobjVariant, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of UpdateRow

        #endregion Update

        #region Save

        /// <summary>
        /// This function will either INSERT or UPDATE a row in the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be inserted/updated</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that will be populated with a new row's primary key (used for INSERT route only)</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            try
            {
                // A positive primary key means the row already exists and is updated. Zero or a
                // negative key takes the insert route. Only the insert route writes
                // rintPKRowJustInserted; on update it keeps whatever value the caller passed in.
                if (vdrVariant.lngPKVariant > 0)
                {
                    //all of the work is done in UPDATE, so simply call it
                    blnSuccessful = UpdateRow(vdrVariant, ref rlsBLLMessage);
                }
                else
                {
                    //all of the work is done in INSERT, so simply call it
                    blnSuccessful = InsertRow(vdrVariant, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of SaveRow

        /// <summary>
        /// This function will either INSERT or UPDATE a row in the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be inserted/updated</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that will be populated with a new row's primary key (used for INSERT route only)</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        public bool SaveRow(IXVENOR.Lists.Table.Variant vobjVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccessful = true; //indicates the function's success
            try
            {
                // Same routing rule as the data-row overload: a key above zero updates, anything
                // else inserts.
                if (vobjVariant.lngPKVariant > 0)
                {
                    //all of the work is done in UPDATE, so simply call it
                    blnSuccessful = UpdateRow(vobjVariant, ref rlsBLLMessage);
                }
                else
                {
                    //all of the work is done in INSERT, so simply call it
                    blnSuccessful = InsertRow(vobjVariant, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of SaveRow

        /// <summary>
        /// This function will either INSERT or UPDATE a row in the tblVariant table
        /// </summary>
        /// <param name="vdrVariant">a data row containing the values to be inserted/updated</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that will be populated with a new row's primary key (used for INSERT route only)</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstVariant.tblVariantRow vdrVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            try
            {
                // Same routing rule. The caller's connection and transaction go to whichever route
                // is taken, so both insert and update join the caller's transaction.
                if (vdrVariant.lngPKVariant > 0)
                {
                    //all of the work is done in UPDATE, so simply call it
                    blnSuccessful = UpdateRow(vdrVariant, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    //all of the work is done in INSERT, so simply call it
                    blnSuccessful = InsertRow(vdrVariant, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of SaveRow

        /// <summary>
        /// This function will either INSERT or UPDATE a row in the tblVariant table
        /// </summary>
        /// <param name="vobjVariant">an object containing the values to be inserted/updated</param>
        /// <param name="rintPKRowJustInserted">a reference parameter that will be populated with a new row's primary key (used for INSERT route only)</param>
        /// <param name="rlsBLLMessage">the list of BLL messages</param>
        /// <param name="rcnn">a sqlconnection to be used in the database transaction</param>
        /// <param name="rtrn">a sqltransaction to be used in the database transaction</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool SaveRow(IXVENOR.Lists.Table.Variant vobjVariant, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true; //indicates the function's success
            try
            {
                // Same routing rule. The connection and transaction are passed through unchanged
                // to the chosen route.
                if (vobjVariant.lngPKVariant > 0)
                {
                    //all of the work is done in UPDATE, so simply call it
                    blnSuccessful = UpdateRow(vobjVariant, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    //all of the work is done in INSERT, so simply call it
                    blnSuccessful = InsertRow(vobjVariant, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        } //End of SaveRow

        #endregion Save

        #region Select (Foreign Keys)

        /// <summary>
        /// This functional  will RETRIEVE one or rows (based on its FK) in the table
        /// </summary>
        /// <param name="vintFK">an integer variable containing the rows to be retrieved</param>
        /// <param name="rdtVariant">a reference parameter containing the requested rows</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool GetRowsByFKVariantPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstVariant.tblVariantDataTable rdtVariant)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Returns the rows whose previous-year link equals vintFK.
                blnSuccessful = objDALVariant.SelectByFKVariantPreviousYear(vintFK, ref rdtVariant);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        }

        #endregion Select (Foreign Keys)

        #region Delete (Foreign Keys)

        /// <summary>
        /// This function will DELETE one or rows (based on its FK ) in the table
        /// </summary>
        /// <param name="vintFK">an integer variable containing the rows to be deleted</param>
        /// <returns>True is the function is successful; otherwise false</returns>
        public bool DeleteRowsByFKVariantPreviousYear(int vintFK)
        {
            bool blnSuccessful = true; //indicates the function's success
            clsDALVariant objDALVariant = new clsDALVariant();
            try
            {
                // Deletes every row whose previous-year link equals vintFK, without validation.
                blnSuccessful = objDALVariant.DeleteByFKVariantPreviousYear(vintFK);
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //signal a failure
                throw (exc);
            }
            return blnSuccessful;
        }

        #endregion Delete (Foreign Keys)

        /// <summary>
        /// This method retrieves the variant type
        /// </summary>
        /// <returns>Selected variant</returns>
        public GalneRen.Payroll.Enums.VariantType GetVariantType()
        {
            bool blnSuccessful = true; //Indicates the function's success
            //A new configuration object is created so that methods within it can be accessed
            clsConfiguration objConfiguration = new clsConfiguration();
            //A new table containing the configuration is created
            IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable dtConfiguration = new IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable();
            IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow drConfiguration;
            //A new variant object is created so that methods within it can be accessed
            clsVariant objVariant = new clsVariant();
            //A new table containing the variant configuration is created
            IXVENOR.Datasets.Standard.dstVariant.tblVariantDataTable dtVariant = new IXVENOR.Datasets.Standard.dstVariant.tblVariantDataTable();
            IXVENOR.Datasets.Standard.dstVariant.tblVariantRow drVariant;
            try
            {
                //Configurations are retrieved
                blnSuccessful = objConfiguration.GetConfigurationRows(ref dtConfiguration);
                // A false result skips the variant lookup entirely and falls through to return
                // NotSet.
                if (blnSuccessful)
                {
                    // Only the first configuration row is read. Its lngFKVariant decides which
                    // variant record is the active one.
                    drConfiguration = (IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow)dtConfiguration.Rows[0];
                    //Variants are retrieved
                    if (objVariant.GetVariantRow(drConfiguration.lngFKVariant, ref dtVariant))
                    {
                        // If the lookup reports success but returns no rows, indexing Rows[0]
                        // throws. That exception reaches the caller instead of producing NotSet.
                        drVariant = (IXVENOR.Datasets.Standard.dstVariant.tblVariantRow)dtVariant.Rows[0];
                        // The stored integer is cast straight to the enum, so a value with no
                        // matching member still comes back as that number, not as NotSet.
                        return (GalneRen.Payroll.Enums.VariantType)drVariant.lngVariantType;
                    }
                }
            }
            catch (SqlException exc)
            {
                blnSuccessful = false; //Signal a failure
                throw (exc);
            }
            catch (Exception exc)
            {
                blnSuccessful = false; //Signal a failure
                throw (exc);
            }
            // Reached when either lookup returns false, so callers must treat NotSet as "could not
            // determine" rather than as a stored type.
            return GalneRen.Payroll.Enums.VariantType.NotSet;
        }
    }
}
