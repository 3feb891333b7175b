/*
 * Acts as the business layer for payment source records, sitting between callers and
 * clsDALPaymentSource. Reads and deletes are passed straight to the data-layer object, which fills
 * the caller's typed table or list by ref and supplies the bool result. Inserts and updates first
 * run clsPaymentSourceValidate, which adds its messages to the caller's list. Inserts then stamp
 * strID with a GUID through InsertPaymentSourceGuid before the data-layer insert. SaveRow picks
 * insert or update from the primary key, and the overloads that take a SqlConnection and
 * SqlTransaction pass them down so the write joins the caller's transaction. The class has no
 * fields, so each call builds its own data-layer, validator or helper objects and shares no state
 * with other calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

using IXVENOR.Lists;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// This is the business layer representation of the Payment Source Data set
    /// </summary>
    public class clsPaymentSource
    {
        /// <summary>
        /// Set the defaults for a newly created row
        /// </summary>
        public bool SetRowDefaults(ref dstPaymentSource.tblPaymentSourceRow rdrPaymentSource)
        {
            // Sets eight columns to an empty string or zero so that a new row holds non-null
            // values in them. The row is changed in place through the ref parameter. The primary
            // key lngPKPaymentSource is not set here, so it keeps whatever value the table gave
            // the new row.
            bool blnRtn = true;

            try
            {
                rdrPaymentSource.strPaymentSource = "";
                rdrPaymentSource.lngFKCompany = 0;
                rdrPaymentSource.strNESTPaymentSourceReference = "";
                rdrPaymentSource.lngenmPortalRowStatus = 0;
                rdrPaymentSource.lngWPKPaymentSource = 0;
                rdrPaymentSource.lngFKPaymentSourcePreviousYear = 0;
                rdrPaymentSource.lngenmPortalStatus = 0;
                // An empty strID counts as missing in InsertPaymentSourceGuid, so a row that still
                // has this default gets a new GUID when it is inserted.
                rdrPaymentSource.strID = "";
            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                // The exception is thrown again, so callers see a failure as an exception and not
                // as a false result.
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            // Control reaches this point only if every assignment worked, so the method returns
            // true whenever it returns at all.
            return blnRtn;

        }//eom

        

        #region Select Methods

        /// <summary>
        /// Populates a data table with the values from the row requested
        /// </summary>
        public Boolean GetPaymentSourceRow(int vintPK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Reads one row by primary key into the caller's typed table. A new data-layer object
            // is built for each call because the class keeps no fields.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                // The bool comes straight from SelectRow, so what a false result means, such as no
                // row for the key, is decided there and not here.
                blnRtn = objDALPaymentSource.SelectRow(vintPK, ref rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                // As in every wrapper in this class, both catch blocks throw again. A false return
                // from these methods therefore comes from the data layer, or from validation in
                // the write methods, and never from a caught exception.
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Populates a list with the values from the row requested
        /// </summary>
        public Boolean GetPaymentSourceRow(int vintPK, ref List<PaymentSource> rlsPaymentSource)
        {

            // Same key lookup as the overload above, but the result goes into a
            // List<PaymentSource> instead of a typed table, so callers can pick object or DataSet
            // form with identical behaviour in this layer.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                blnRtn = objDALPaymentSource.SelectRow(vintPK, ref rlsPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        /// <summary>
        /// Populates a data table with all the rows in the table
        /// </summary>
        public Boolean GetPaymentSourceRows(ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                // Asks for every row in the table with no company or other filter. For one
                // company's rows, use GetRowsByFKCompany instead.
                blnRtn = objDALPaymentSource.SelectRows(ref rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Populates a list with all the rows in the table
        /// </summary>
        public Boolean GetPaymentSourceRows(ref List<PaymentSource> rlsPaymentSource)
        {

            // List form of the unfiltered read. The data layer fills rlsPaymentSource in place
            // through the ref parameter.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                blnRtn = objDALPaymentSource.SelectRows(ref rlsPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Fetches the payment sources that the data layer's NEST-specific query returns for one
        /// company. vlngFKCompany is passed on unchanged, and this lookup exists only in the
        /// typed-table form.
        /// </summary>
        public bool GetPaymentSourcesForNESTByCompany(int vlngFKCompany, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {
                //grab data table
                blnRtn = objDALPaymentSource.SelectPaymentSourceForNESTByCompany(vlngFKCompany, ref rdtPaymentSource);
            }
            catch (SqlException SQLex)
            {
                blnRtn = false;
                throw SQLex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }//eom

        /// <summary>
        /// Looks up payment source rows by an employee key rather than a payment source key. The
        /// filter is applied by SelectPaymentSourceByEmployee, and its result fills the caller's
        /// table.
        /// </summary>
        public bool GetPaymentSourceByEmployee(int vlngFKEmployee, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {
                //grab data table
                blnRtn = objDALPaymentSource.SelectPaymentSourceByEmployee(vlngFKEmployee, ref rdtPaymentSource);
            }
            catch (SqlException SQLex)
            {
                blnRtn = false;
                throw SQLex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }//eom


        #endregion

        #region Delete Methods
        /// <summary>
        /// Deletes the row that matches the key provided
        /// </summary>
        public Boolean DeletePaymentSourceRow(int vintPK)
        {

            // Deletes by primary key with no validation and no dependency check in this layer, so
            // the outcome rests on the data layer and the database.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                blnRtn = objDALPaymentSource.DeleteRow(vintPK);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Deletes all the rows in the table
        /// </summary>
        public Boolean DeletePaymentSourceRows()
        {

            // Calls DeleteRows with no filter, so every payment source row is targeted and nothing
            // here asks for confirmation. DeleteRowsByFKCompany limits the delete to one company.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                blnRtn = objDALPaymentSource.DeleteRows();

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        #endregion

        #region Insert Methods
        /// <summary>
        /// Insert a new Row
        /// </summary>
        public bool InsertRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Insert flow: validate, then add a GUID, then insert. If validation fails, neither of
            // the last two steps runs, so a rejected row comes back unchanged and
            // rintPKRowJustInserted keeps the caller's value.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            // The validator receives rlsBLLMessage by ref and adds its messages there. The caller
            // reads that list to learn why a false result came back.
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            // The GUID is added only after validation passes. Because a typed DataRow is a
            // reference type, the strID written by InsertPaymentSourceGuid is visible on the
            // caller's row after the call.
            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vdrPaymentSource, ref rlsBLLMessage) == true)
                {
                    //generate a GUID
                    InsertPaymentSourceGuid(ref vdrPaymentSource);

                    //insert a new row
                    blnRtn = objDALPaymentSource.InsertRow(vdrPaymentSource, ref rintPKRowJustInserted);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            // true here means the data-layer insert reported success, and rintPKRowJustInserted
            // then holds the key it returned.
            return blnRtn;

        }//eom



        /// <summary>
        /// Insert a new Row
        /// </summary>
        public bool InsertRow(PaymentSource vobjPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Object form of the insert. The same validate, GUID, insert order applies, but the
            // checks and the strID stamp work on a PaymentSource object instead of a DataRow.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            // vobjPaymentSource is passed by ref to InsertPaymentSourceGuid, so the strID set
            // there is on the very object that is then handed to the data-layer insert.
            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vobjPaymentSource, ref rlsBLLMessage) == true)
                {
                    //generate a GUID
                    InsertPaymentSourceGuid(ref vobjPaymentSource);

                    //insert a new row
                    blnRtn = objDALPaymentSource.InsertRow(vobjPaymentSource, ref rintPKRowJustInserted);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Insert a new Row
        /// </summary>
        public bool InsertRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Same validate, GUID, insert order, but the data layer receives the caller's rcnn and
            // rtrn. Nothing in this method opens, commits, rolls back or closes them, so the
            // insert takes part in whatever unit of work the caller manages.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            // A validation failure returns false without touching the connection or transaction,
            // so the caller can still commit other work or roll it back as it chooses.
            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vdrPaymentSource, ref rlsBLLMessage) == true)
                {
                    //generate a GUID
                    InsertPaymentSourceGuid(ref vdrPaymentSource);

                    //insert a new row
                    blnRtn = objDALPaymentSource.InsertRow(vdrPaymentSource, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom



        /// <summary>
        /// Insert a new Row
        /// </summary>
        public bool InsertRow(PaymentSource vobjPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Object form of the transactional insert. The connection and transaction pass through
            // unchanged, and the new key comes back through rintPKRowJustInserted.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vobjPaymentSource, ref rlsBLLMessage) == true)
                {
                    //generate a GUID
                    InsertPaymentSourceGuid(ref vobjPaymentSource);

                    //insert a new row
                    blnRtn = objDALPaymentSource.InsertRow(vobjPaymentSource, ref rintPKRowJustInserted, ref rcnn, ref rtrn);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        #endregion

        #region Update Methods
        /// <summary>
        /// Update a row
        /// </summary>
        public bool UpdateRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Update flow is validate, then update. There is no GUID step, so strID is sent
            // exactly as the row holds it. Which stored row gets changed is worked out by the data
            // layer from the row's own values.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vdrPaymentSource, ref rlsBLLMessage) == true)
                {

                    //Update the selected row
                    blnRtn = objDALPaymentSource.UpdateRow(vdrPaymentSource);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Update a row
        /// </summary>
        public bool UpdateRow(PaymentSource vobjPaymentSource, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Object form of the update, with the same rules. The validator's messages go into
            // rlsBLLMessage, and a false result can mean either failed validation or a false
            // return from the data layer.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vobjPaymentSource, ref rlsBLLMessage) == true)
                {

                    //Update the selected row
                    blnRtn = objDALPaymentSource.UpdateRow(vobjPaymentSource);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom



        /// <summary>
        /// Update a row
        /// </summary>
        public bool UpdateRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Transactional update. The row is validated here, then written on the caller's open
            // connection inside rtrn. Committing the transaction or rolling it back is left to
            // code outside this method.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vdrPaymentSource, ref rlsBLLMessage) == true)
                {

                    //Update the selected row
                    blnRtn = objDALPaymentSource.UpdateRow(vdrPaymentSource, ref rcnn, ref rtrn);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Update a row
        /// </summary>
        public bool UpdateRow(PaymentSource vobjPaymentSource, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Object form of the transactional update. Like the other update overloads, it never
            // changes strID.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            clsPaymentSourceValidate objPaymentSourceValidate = new clsPaymentSourceValidate();

            try
            {

                //Validate the row
                if (objPaymentSourceValidate.ValidatePaymentSource(vobjPaymentSource, ref rlsBLLMessage) == true)
                {

                    //Update the selected row
                    blnRtn = objDALPaymentSource.UpdateRow(vobjPaymentSource, ref rcnn, ref rtrn);

                }
                else
                {

                    //Failed business validation
                    blnRtn = false;

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        #endregion

        #region Save Methods

        /// <summary>
        /// Inserts or Update a Row as Appropriate
        /// </summary>
        public bool SaveRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Chooses insert or update from the primary key. For example, lngPKPaymentSource 42
            // goes to UpdateRow, while 0 or any negative value goes to InsertRow. Both paths
            // validate, so rlsBLLMessage can be filled either way.
            bool blnRtn = true;


            try
            {

                //has primary key?
                if (vdrPaymentSource.lngPKPaymentSource > 0)
                {

                    //update
                    blnRtn = UpdateRow(vdrPaymentSource, ref rlsBLLMessage);


                }
                else
                {

                    //insert
                    blnRtn = InsertRow(vdrPaymentSource, ref rintPKRowJustInserted, ref rlsBLLMessage);

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            // On the update path rintPKRowJustInserted is never written, so after an update it
            // still holds whatever the caller passed in.
            return blnRtn;

        }//eom

        /// <summary>
        /// Inserts or Update a Row as Appropriate
        /// </summary>
        public bool SaveRow(PaymentSource vobjPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {

            // Same key test on the PaymentSource object. Only a key greater than zero counts as an
            // existing record.
            bool blnRtn = true;


            try
            {

                //has primary key?
                if (vobjPaymentSource.lngPKPaymentSource > 0)
                {

                    //update
                    blnRtn = UpdateRow(vobjPaymentSource, ref rlsBLLMessage);


                }
                else
                {

                    //insert
                    blnRtn = InsertRow(vobjPaymentSource, ref rintPKRowJustInserted, ref rlsBLLMessage);

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        /// <summary>
        /// Inserts or Update a Row as Appropriate
        /// </summary>
        public bool SaveRow(dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Both branches forward rcnn and rtrn, so the insert or the update runs inside the
            // caller's transaction.
            bool blnRtn = true;


            try
            {

                //has primary key?
                if (vdrPaymentSource.lngPKPaymentSource > 0)
                {

                    //update
                    blnRtn = UpdateRow(vdrPaymentSource, ref rlsBLLMessage, ref rcnn, ref rtrn);


                }
                else
                {

                    //insert
                    blnRtn = InsertRow(vdrPaymentSource, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Inserts or Update a Row as Appropriate
        /// </summary>
        public bool SaveRow(PaymentSource vobjPaymentSource, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // Object form of the transactional save. The key test, the routing and the
            // pass-through of the connection and transaction match the row form.
            bool blnRtn = true;


            try
            {

                //has primary key?
                if (vobjPaymentSource.lngPKPaymentSource > 0)
                {

                    //update
                    blnRtn = UpdateRow(vobjPaymentSource, ref rlsBLLMessage, ref rcnn, ref rtrn);


                }
                else
                {

                    //insert
                    blnRtn = InsertRow(vobjPaymentSource, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);

                }


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        #endregion

        #region Select By All FK Methods
        /// <summary>
        /// Populates a data table with all the rows that match the FK in the search
        /// </summary>
        public Boolean GetRowsByFKCompany(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Reads every row linked to one company through the plain foreign-key select.
            // GetPaymentSourcesForNESTByCompany uses a separate NEST-specific query instead.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectByFKCompany(vintFK, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Populates a data table with all the rows that match the FK in the search
        /// </summary>
        public Boolean GetRowsByFKPaymentSourcePreviousYear(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Reads the rows that the data layer matches on the previous-year payment source
            // foreign key. vintFK is passed on unchanged.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectByFKPaymentSourcePreviousYear(vintFK, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom
        #endregion

        #region Select By all ENUM methods

        /// <summary>
        /// Populates a data table with all the rows that match the Enum in the search
        /// </summary>
        public Boolean GetRowsByEnumPortalRowStatus(int venm, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // venm is a plain int, not an enum type. A caller passing 0 asks for the value that
            // SetRowDefaults gives lngenmPortalRowStatus on new rows.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectByEnumPortalRowStatus(venm, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Populates a data table with all the rows that match the Enum in the search
        /// </summary>
        public Boolean GetRowsByEnumPortalStatus(int venm, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Same pattern for the portal status column. SetRowDefaults also defaults this column
            // to 0.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectByEnumPortalStatus(venm, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom


        #endregion

        #region Select By WPK Methods

        /// <summary>
        /// Populates a data table with all the rows that match the WPK in the search
        /// </summary>
        public Boolean GetRowsByWPKPaymentSource(int vlngWPK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Reads the rows the data layer matches on the WPK value. GetPaymentSourcePKFromWPK
            // builds on this method to turn a WPK into a primary key.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectByWPKPaymentSource(vlngWPK, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom
        #endregion

        #region Delete By all FK Methods

        /// <summary>
        /// Deletes all the rows that match the FK in the search
        /// </summary>
        public Boolean DeleteRowsByFKCompany(int vintFK)
        {

            // Removes all payment sources for one company in a single data-layer call. There is no
            // validation and no transactional overload for this delete.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.DeleteByFKCompany(vintFK);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        /// <summary>
        /// Deletes all the rows that match the FK in the search
        /// </summary>
        public Boolean DeleteRowsByFKPaymentSourcePreviousYear(int vintFK)
        {

            // Deletes by the previous-year foreign key with the same pass-through and exception
            // rules as the other deletes.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.DeleteByFKPaymentSourcePreviousYear(vintFK);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom
        #endregion


        //ADDITIONAL METHODS

        //Return the None record
        public bool GetNoneRecordByFKCompany(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Fetches the company's "(None)" record through SelectNoneRecordByFKCompany.
            // GetNoneByFKCompany calls a different data-layer query, SelectNoneByFKCompany, and
            // fills the same table type.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectNoneRecordByFKCompany(vintFK, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        //Add New None Row
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Creates and inserts a "(None)" payment source for a company. Only the company key,
            // the description and strID are set here; every other column keeps what NewRow gives
            // it, because SetRowDefaults is not called.
            bool blnRtn = true;

            // The typed table serves only to create a row with the right schema. DataTable.NewRow
            // returns a detached row, so dt itself stays empty.
            dstPaymentSource.tblPaymentSourceDataTable dt = new dstPaymentSource.tblPaymentSourceDataTable();
            dstPaymentSource.tblPaymentSourceRow dr;

            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {
                // NewRow on the typed table yields a tblPaymentSourceRow, so this cast matches the
                // row type.
                dr = (dstPaymentSource.tblPaymentSourceRow)dt.NewRow();

                //Add the new None row to the data table
                dr.lngFKCompany = vintFKCompany;
                // This goes straight to the data layer, so the "(None)" row skips business
                // validation; it gets its GUID from InsertPaymentSourceGuid.
                dr.strPaymentSource = "(None)";
                InsertPaymentSourceGuid(ref dr);

                //add the none payment source
                blnRtn = objDALPaymentSource.InsertRow(dr, ref rintPKRowJustInserted);


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            // On success the key of the new "(None)" row comes back through rintPKRowJustInserted.
            return blnRtn;

        }//eom

        //Add New None Row
        public bool InsertNoneRow(int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional form of the "(None)" insert. The detached row is built the same way
            // and written on the caller's connection and transaction.
            bool blnRtn = true;

            dstPaymentSource.tblPaymentSourceDataTable dt = new dstPaymentSource.tblPaymentSourceDataTable();
            dstPaymentSource.tblPaymentSourceRow dr;

            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {
                dr = (dstPaymentSource.tblPaymentSourceRow)dt.NewRow();

                //Add the new None row to the data table
                dr.lngFKCompany = vintFKCompany;
                // As in the other overload, no validation runs and a GUID is added before the
                // insert.
                dr.strPaymentSource = "(None)";
                InsertPaymentSourceGuid(ref dr);

                //add the none payment source
                blnRtn = objDALPaymentSource.InsertRow(dr, ref rintPKRowJustInserted, ref rcnn, ref rtrn);


            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        //Get the payment source description from the Payment Source PK
        public bool GetPaymentSourceFromPK(int vintPKPaymentSource, ref string rstrPaymentSource)
        {

            // Reads the description for one primary key. The bool from SelectRow is ignored, so
            // the result depends only on whether any row arrived in dt.
            bool blnRtn = true;

            clsPaymentSource objPaymentSource = new clsPaymentSource();
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            dstPaymentSource.tblPaymentSourceDataTable dt = new dstPaymentSource.tblPaymentSourceDataTable();

            

            //Get the description of the payment source
            objDALPaymentSource.SelectRow(vintPKPaymentSource, ref dt);

            // For example, a key with a stored row returns true and copies that row's
            // strPaymentSource. A key with no row returns false and leaves rstrPaymentSource as
            // the caller passed it.
            if (dt.Rows.Count > 0)
            {

                //load the row into a data row
                dstPaymentSource.tblPaymentSourceRow dr = (dstPaymentSource.tblPaymentSourceRow)dt.Rows[0];

                // Only the first row is read, which fits a primary key lookup returning at most
                // one row.
                rstrPaymentSource = dr.strPaymentSource;

            }
            else
            {

                blnRtn = false;


            }

            return blnRtn;

        }//eom
    
        //Get the None payment source record by FK
        public bool GetNoneByFKCompany(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Passes through to SelectNoneByFKCompany. Exceptions from the data layer are thrown
            // again, and the bool comes from the data layer.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                blnRtn = objDALPaymentSource.SelectNoneByFKCompany(vintFK, ref  rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        //Select by Description and Company
        public bool PaymentSourceByDescriptionAndCompany(string vstrDescription, int vlngFKCompany, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // Both the description text and the company key go unchanged to the data layer, which
            // decides how the description is matched.
            bool blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();
            try
            {

                //grab table for description and company
                blnRtn = objDALPaymentSource.PaymentSourceByDescriptionAndCompany(vstrDescription, vlngFKCompany, ref rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom

        //grab payment source pk values from payment source wpk
        public static int GetPaymentSourcePKFromWPK(int lngWPKPaymentSource)
        {

            //variables
            int lngPKRtn = 0;
            // Static, so callers need no instance; the method builds its own clsPaymentSource and
            // uses the WPK lookup.
            dstPaymentSource.tblPaymentSourceDataTable dtt = new dstPaymentSource.tblPaymentSourceDataTable();
            clsPaymentSource objClsPaymentSource = new clsPaymentSource();

            //find the payment source by wpk
            try
            {

                // When the lookup returns true, the key is taken from the first row and any
                // further rows are ignored.
                if (objClsPaymentSource.GetRowsByWPKPaymentSource(lngWPKPaymentSource, ref dtt))
                {

                    //only one value should be returned
                    lngPKRtn = dtt[0].lngPKPaymentSource;

                }


            }
            catch (SqlException SQLex)
            {

                // Exceptions are thrown again rather than turned into a 0 result, so 0 comes back
                // only when the lookup returns false.
                throw SQLex;

            }
            catch (Exception Ex)
            {

                throw Ex;

            }

            // 0 means the lookup returned false. Since SaveRow treats any key not greater than
            // zero as new, passing this 0 on as a key would lead to an insert.
            return lngPKRtn;

        }//eom

        //GetRow by GlobalID
        public bool GetPaymentSourceRowByGlobalId(string strGlobalId, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {

            // strGlobalId is passed on with no format or empty check, so the data layer receives
            // it exactly as given.
            Boolean blnRtn = true;
            clsDALPaymentSource objDALPaymentSource = new clsDALPaymentSource();

            try
            {

                blnRtn = objDALPaymentSource.SelectPaymentSourceByGlobalId(strGlobalId, ref rdtPaymentSource);

            }
            catch (SqlException SQLex)
            {

                blnRtn = false;
                throw SQLex;

            }
            catch (Exception Ex)
            {

                blnRtn = false;
                throw Ex;

            }

            return blnRtn;

        }//eom
        #region Globally Unique Identifier

        /// <summary>
        /// Adds a GUID to the data row
        /// </summary>
        public void InsertPaymentSourceGuid(ref dstPaymentSource.tblPaymentSourceRow vdrPaymentSource)
        {


            // Keeps an existing strID and fills it only when it is null or empty. A row that
            // already has an ID, for example one inserted again, keeps the same GUID.
            try
            {

                if (string.IsNullOrEmpty(vdrPaymentSource.strID))
                {

                    // Guid.NewGuid().ToString() gives the standard 36-character form: 32 lowercase
                    // hex digits in groups split by four hyphens.
                    vdrPaymentSource.strID = System.Guid.NewGuid().ToString();

                }


            }
            catch (StrongTypingException)
            {

                // Reading strID threw, as a typed DataRow does for a null column, so a GUID is
                // written directly. Setting the column works even when reading it failed.
                vdrPaymentSource.strID = System.Guid.NewGuid().ToString();


            }
            catch (InvalidCastException)
            {

                // An unreadable strID value is also overwritten with a new GUID instead of being
                // passed on as an error.
                vdrPaymentSource.strID = System.Guid.NewGuid().ToString();

            }
            catch (Exception)
            {

                // Any other exception is rethrown with throw;, which keeps its original stack
                // trace.
                throw;

            }

        }//eom

        /// <summary>
        /// Adds a GUID to the data row
        /// </summary>
        public void InsertPaymentSourceGuid(ref PaymentSource vobjPaymentSource)
        {


            // Object form with the same rules. For a plain object, the two catch branches that
            // assign a GUID run only if reading the strID property throws those exception types.
            try
            {

                if (string.IsNullOrEmpty(vobjPaymentSource.strID))
                {

                    // A fresh GUID is assigned only when strID is null or empty, so an ID the
                    // caller set before inserting is kept.
                    vobjPaymentSource.strID = System.Guid.NewGuid().ToString();

                }


            }
            catch (StrongTypingException)
            {

                vobjPaymentSource.strID = System.Guid.NewGuid().ToString();


            }
            catch (InvalidCastException)
            {

                vobjPaymentSource.strID = System.Guid.NewGuid().ToString();

            }
            catch (Exception)
            {

                throw;

            }

        }//eom
        #endregion

    }//eoc
}//eon
