using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.StandardTableAdapters;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business-layer wrapper for the ReportImportAnomaly table. Each method creates its own
    /// clsDALReportImportAnomaly, and the class holds no state between calls, so one instance can
    /// be reused freely.
    /// </summary>
    public class clsReportImportAnomaly
    {
        /***************************************************
        * SetRowDefaults()
        * Populates the passed table row with default values.
        *
        * Passed:  Reference to a ReportImportAnomaly datarow.
        * Returns: True on success, otherwise false.
        ***************************************************/
        public bool SetRowDefaults(ref dstReportImportAnomaly.tblReportImportAnomalyRow rdrReportImportAnomaly)
        {
            // The try block cannot leave this false, because both catch blocks rethrow. A caller
            // therefore gets true or an exception, never false.
            bool blnResult = true;

            // Set defaults.
            try
            {
                // Numeric keys start at 0. SaveRow treats a primary key of 0 or below as a new
                // row, and this method leaves the primary key as the row already has it.
                rdrReportImportAnomaly.lngBatchCode = 0; //Batch Code, Added 19/07/2017 Update 19/07/2017
                rdrReportImportAnomaly.lngSequenceNumber = 0; //Sequence Number, Added 19/07/2017 Update 19/07/2017
                // Text fields start as empty strings rather than DBNull, so typed-row reads of
                // these columns do not fail before the caller fills them in.
                rdrReportImportAnomaly.strEmployee = ""; //Employee, Added 19/07/2017 Update 19/07/2017
                rdrReportImportAnomaly.strStaffNumber = ""; //Staff Number, Added 19/07/2017 Update 19/07/2017
                rdrReportImportAnomaly.strAnomaly = ""; //Anomaly, Added 19/07/2017 Update 19/07/2017
                // A foreign key of 0 here means the caller has not yet assigned one. Whether 0 is
                // accepted on save is up to clsReportImportAnomalyValidate and the database.
                rdrReportImportAnomaly.lngFKUser = 0; //User Foreign Key, Added 19/07/2017 Update 19/07/2017
                rdrReportImportAnomaly.lngFKReportImportAnomalyPreviousYear = 0; //Report Import Anomaly - Previous Year Foreign Key, Added 19/07/2017 Update 19/07/2017
            }
            // Pass SQL error back to form.
            catch (SqlException errSQL)
            {
                blnResult = false;
                // Any failure is passed on to the calling form, so the false assignment above
                // never reaches a caller.
                throw errSQL;
            }
            // Pass error on to form.
            catch (Exception err)
            {
                blnResult = false;
                throw err;
            }

            // Only reached when every assignment succeeded, so the result is always true here.
            return blnResult;
        }

        /***************************************************
        * GetReportImportAnomalyRow()
        * Reads a ReportImportAnomaly row.
        *
        * Needs: Primary Key of row to read,
        *        Reference to ReportImportAnomaly table.
        * Use:   1. Call with Primary Key.
        *         (Note: You could also call with any foreign
        *                keys if they are passed in the
        *                function.)
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  19/07/2017
        ***************************************************/
        public bool GetReportImportAnomalyRow(int vintPK, ref dstReportImportAnomaly.tblReportImportAnomalyDataTable rdtReportImportAnomaly)
        {
            // The result comes from the DAL. A false here means the DAL reported failure without
            // throwing; errors otherwise surface as exceptions.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectRow(vintPK, ref rdtReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // SQL errors are rethrown so the form can show them. The caller must handle
                // exceptions as well as a false return.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            // Rows read by the DAL are in the caller's table through the ref parameter. The
            // table's earlier contents depend on how SelectRow fills it.
            return blnResult;
        }

        /***************************************************
        * GetReportImportAnomalyRow()
        * Reads a ReportImportAnomaly row.
        *
        * Needs: Primary Key of row to read,
        *        Reference to ReportImportAnomaly table.
        * Use:   1. Call with Primary Key.
        *         (Note: You could also call with any foreign
        *                keys if they are passed in the
        *                function.)
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  19/07/2017
        ***************************************************/
        public bool GetReportImportAnomalyRow(int vintPK, ref List<IXVENOR.Lists.Table.ReportImportAnomaly> rlsReportImportAnomaly)
        {
            // This overload returns the row as a List of ReportImportAnomaly objects instead of a
            // typed DataTable. Failure behaviour is the same.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectRow(vintPK, ref rlsReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form, the same as in the DataTable overload.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            return blnResult;
        }

        /***************************************************
        * GetReportImportAnomalyRows()
        * Reads ReportImportAnomaly rows into a data table.
        *
        * Needs: A ReportImportAnomaly table to hold data.
        * Use:   1. Create table and pass to function.
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  19/07/2017
        ***************************************************/
        public bool GetReportImportAnomalyRows(ref dstReportImportAnomaly.tblReportImportAnomalyDataTable rdtReportImportAnomaly)
        {
            // Reads all rows of the table into the caller's DataTable, with no filter applied in
            // this layer.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectRows(ref rdtReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form, so a failed read never looks like an empty table.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            return blnResult;
        }

        /***************************************************
        * GetReportImportAnomalyRows()
        * Reads ReportImportAnomaly rows into a data table.
        *
        * Needs: A ReportImportAnomaly table to hold data.
        * Use:   1. Create table and pass to function.
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  19/07/2017
        ***************************************************/
        public bool GetReportImportAnomalyRows(ref List<IXVENOR.Lists.Table.ReportImportAnomaly> rlsReportImportAnomaly)
        {
            // List version of the read-all call. The list is filled through the ref parameter by
            // the DAL.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectRows(ref rlsReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown so the caller can tell a failed read from an empty result.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            return blnResult;
        }

        /***************************************************
        * DeleteReportImportAnomalyRow()
        * Updated:  11/04/2018
        * Need a way to delete a record in the 
        * ReportImportAnomaly table.
        *
        * Needs: Primary Key of row to delete.
        * Use:   Pass key to function.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool DeleteReportImportAnomalyRow(int vintPK)
        {
            // Deletes one row by primary key. Whether a key that matches no row returns true or
            // false is decided in the DAL.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Delete row.
            try
            {
                // Call stored procedure to delete record.
                blnResult = objReportImportAnomaly.DeleteRow(vintPK);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // SQL errors, such as a foreign key still pointing at this row, reach the caller
                // as exceptions.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            return blnResult;
        }

        /***************************************************
        * DeleteReportImportAnomalyRows()
        * Need a way to delete all records in the 
        * ReportImportAnomaly table.
        *
        * Needs: Nothing.
        * Use:   Just call the function.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool DeleteReportImportAnomalyRows()
        {
            // Deletes every row in the table, with no filter and no confirmation in this layer.
            // Callers must only use it when a full clear is intended.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Delete rows.
            try
            {
                // Call stored procedure to delete records.
                blnResult = objReportImportAnomaly.DeleteRows();
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form. Whether a partial delete is possible depends on the stored
                // procedure.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            return blnResult;
        }

        /***************************************************
        * InsertRow()
        * Need a way to insert a new ReportImportAnomaly
        * table row.
        *
        * Needs: Populated table row that is to be inserted
        *        and a reference to a variable to hold
        *        the primary key of the inserted row
        *        and a List<clsBLLMessage>.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Create an integer to hold PK of row
        *           just inserted.
        *        3. Call with populated row and integer to
        *           hold inserted primary key and List<clsBLLMessage>.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool InsertRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Stays true only if validation passes and the DAL insert succeeds.
            bool blnResult = true;

            // Create objects.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Validation runs before any database call, so an invalid row never reaches the DAL.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate data.
            try
            {
                // Validation problems are added to rlsBLLMessage, and the caller should read that
                // list when the method returns false.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vdrReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to insert ReportImportAnomaly row.
                    blnResult = objReportImportAnomaly.InsertRow(vdrReportImportAnomaly,
                                                                  ref rintPKRowJustInserted);
                }
                else
                {
                    // A validation failure returns false without touching the database. In that
                    // case rintPKRowJustInserted is left as the caller passed it.
                    blnResult = false;
                }
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown; any validation messages added before the failure stay in the list.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            // On success the new key is in rintPKRowJustInserted.
            return blnResult;
        }

        /***************************************************
        * InsertRow()
        * Need a way to insert a new ReportImportAnomaly
        * table row.
        *
        * Needs: Populated table row that is to be inserted
        *        and a reference to a variable to hold
        *        the primary key of the inserted row
        *        and a List<clsBLLMessage>.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Create an integer to hold PK of row
        *           just inserted.
        *        3. Call with populated row and integer to
        *           hold inserted primary key and List<clsBLLMessage>.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool InsertRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // List-object version of the insert, with the same validate-then-insert order.
            bool blnResult = true;

            // Create objects.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Same validator as the DataRow overload, with the overload chosen by the argument
            // type.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate data.
            try
            {
                // Invalid data stops here with messages in rlsBLLMessage and no database write.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vobjReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to insert ReportImportAnomaly row.
                    blnResult = objReportImportAnomaly.InsertRow(vobjReportImportAnomaly,
                                                                  ref rintPKRowJustInserted);
                }
                else
                {
                    // The new-key variable is not written on this path.
                    blnResult = false;
                }
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                throw err;
            }

            // True only after both validation and insert succeed.
            return blnResult;
        }

        /***************************************************
        * InsertRow()
        * Need a way to insert a new ReportImportAnomaly
        * table row.
        *
        * Needs: Populated table row that is to be inserted
        *        and a reference to a variable to hold
        *        the primary key of the inserted row
        *        and a List<clsBLLMessage>
        *        and a Connection and a Transaction.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Create an integer to hold PK of row
        *           just inserted.
        *        3. Call with populated row and integer to
        *           hold inserted primary key and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool InsertRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // The caller owns the connection and transaction, and this method never commits or
            // rolls back. The caller must do either after checking the result and catching
            // exceptions.
            bool blnResult = true;

            // Create objects.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Validation needs no database access, so it runs outside the caller's transaction.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate data.
            try
            {
                // On validation failure the transaction is left as it is, and the caller decides
                // whether to roll back earlier work.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vdrReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to insert ReportImportAnomaly row.
                    blnResult = objReportImportAnomaly.InsertRow(vdrReportImportAnomaly,
                                                                  ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // Nothing is written inside the transaction on this path.
                    blnResult = false;
                }
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // The exception propagates with the transaction still open. The caller must roll
                // it back.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Same as above: rollback is the caller's job.
                throw err;
            }

            // A true result means the row is written but not committed until the caller commits
            // rtrn.
            return blnResult;
        }

        /***************************************************
        * InsertRow()
        * Need a way to insert a new ReportImportAnomaly
        * table row.
        *
        * Needs: Populated table row that is to be inserted
        *        and a reference to a variable to hold
        *        the primary key of the inserted row
        *        and a List<clsBLLMessage>
        *        and a Connection and a Transaction.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Create an integer to hold PK of row
        *           just inserted.
        *        3. Call with populated row and integer to
        *           hold inserted primary key and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool InsertRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional insert for a List object. The connection and transaction must already
            // be open and paired.
            bool blnResult = true;

            // Create objects.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Validation runs first, with no database access.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate data.
            try
            {
                // A failed validation writes nothing within the transaction.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vobjReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to insert ReportImportAnomaly row.
                    blnResult = objReportImportAnomaly.InsertRow(vobjReportImportAnomaly,
                                                                  ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // The caller decides whether the whole transaction should now be abandoned.
                    blnResult = false;
                }
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // The transaction is not rolled back here.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // The transaction is not rolled back here.
                throw err;
            }

            // The insert stays uncommitted until the caller commits.
            return blnResult;
        }

        /***************************************************
        * UpdateRow()
        * Need a way to update a row in the
        * ReportImportAnomaly table.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        and a List<clsBLLMessage>.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Call function with populated row and List<clsBLLMessage>.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool UpdateRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Stays true only if validation passes and the DAL update succeeds.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly and valdator.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // The same validator used for inserts, so inserts and updates apply the same rules.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validation must come before the DAL call, so invalid data is never written.
            try
            {
                // Which row is updated is decided by the primary key held in the row.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vdrReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to update row.
                    blnResult = objReportImportAnomaly.UpdateRow(vdrReportImportAnomaly);
                }
                else
                {
                    // Returns false without any database write. Messages explain why.
                    blnResult = false;
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // True means the row was validated and the DAL reported success.
            return blnResult;
        }

        /***************************************************
        * UpdateRow()
        * Need a way to update a row in the
        * ReportImportAnomaly table.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        and a List<clsBLLMessage>.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Call function with populated row and List<clsBLLMessage>.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool UpdateRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // List-object version of the non-transactional update.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly and valdator.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // The same validator is used, so both overloads accept the same data.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validation, then update; the order matters so that nothing invalid is written.
            try
            {
                // Failure messages are added to the caller's list.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vobjReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to update row.
                    blnResult = objReportImportAnomaly.UpdateRow(vobjReportImportAnomaly);
                }
                else
                {
                    // No database write on this path.
                    blnResult = false;
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // True after a successful validate and update.
            return blnResult;
        }

        /***************************************************
        * UpdateRow()
        * Need a way to update a row in the
        * ReportImportAnomaly table.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        and a List<clsBLLMessage>
        *        and a Connection and a Transaction.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Call function with populated row and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool UpdateRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Update inside the caller's transaction. Commit and rollback stay with the caller.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly and valdator.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Validation is independent of the transaction.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate first so invalid data never joins the transaction.
            try
            {
                // A false result leaves rtrn open and unchanged.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vdrReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to update row.
                    blnResult = objReportImportAnomaly.UpdateRow(vdrReportImportAnomaly, ref rcnn, ref rtrn);
                }
                else
                {
                    // Nothing is written within the transaction.
                    blnResult = false;
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Propagates with the transaction still open, so the caller must roll back.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Propagates with the transaction still open, so the caller must roll back.
                throw err;
            }

            // The change is visible to others only after the caller commits.
            return blnResult;
        }

        /***************************************************
        * UpdateRow()
        * Need a way to update a row in the
        * ReportImportAnomaly table.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        and a List<clsBLLMessage>
        *        and a Connection and a Transaction.
        * Use:   1. Create and populate a ReportImportAnomaly row.
        *        2. Call function with populated row and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool UpdateRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional update for a List object.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly and valdator.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();
            // Validation is independent of the transaction.
            clsReportImportAnomalyValidate objReportImportAnomalyValidate = new clsReportImportAnomalyValidate();

            // Validate before writing.
            try
            {
                // Messages go to rlsBLLMessage on failure.
                if (objReportImportAnomalyValidate.ValidateReportImportAnomaly(vobjReportImportAnomaly, ref rlsBLLMessage))
                {
                    // Call stored procedure to update row.
                    blnResult = objReportImportAnomaly.UpdateRow(vobjReportImportAnomaly, ref rcnn, ref rtrn);
                }
                else
                {
                    // Nothing is written within the transaction.
                    blnResult = false;
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // The caller is responsible for rollback.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // The caller is responsible for rollback.
                throw err;
            }

            // Not committed until the caller commits rtrn.
            return blnResult;
        }

        /***************************************************
        * SaveRow()
        * Need a way to save a new or existing ReportImportAnomaly row.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        a reference to a variable to hold
        *        the primary key of a newly inserted row
        *        and a List<clsBLLMessage>.
        *        If the row is a new row the function will
        *        insert it and pass the new primary key
        *        back and return a true.
        *        If the row is an existing row it will be
        *        updated and return a true.
        * Use:   1. Create ReportImportAnomaly row.
        *        2. Populate contents of row.
        *        3. Create an integer to be populated with
        *           a new primary key from an Insert.
        *        4. Call with populated row and integer to
        *           hold new inserted primary key and List<clsBLLMessage>.
        *        5. Check if result = true to see if the transaction
        *           has been succesfully completed.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool SaveRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Reflects whichever of insert or update ran.
            bool blnResult = true;

            // Determine what action we need to call in DAL.
            // Insert we need a new row.
            // Update we need an existing row.
            try
            {
                // Any key above 0 is treated as an existing row, and 0 or negative as new. A row
                // with a stale positive key is updated, not re-inserted.
                if (vdrReportImportAnomaly.lngPKReportImportAnomaly > 0)
                {
                    // The update path never writes rintPKRowJustInserted, so on this path it keeps
                    // the caller's value.
                    blnResult = UpdateRow(vdrReportImportAnomaly, ref rlsBLLMessage);
                }
                else
                {
                    // The new key is returned only on this path. Callers must store it in the row
                    // if they save it again, or the next save inserts a duplicate.
                    blnResult = InsertRow(vdrReportImportAnomaly, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Both branches already rethrow, so this only passes the error on again.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // False here comes only from a validation failure or a DAL failure reported without an
            // exception.
            return blnResult;
        }

        /***************************************************
        * SaveRow()
        * Need a way to save a new or existing ReportImportAnomaly row.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        a reference to a variable to hold
        *        the primary key of a newly inserted row
        *        and a List<clsBLLMessage>.
        *        If the row is a new row the function will
        *        insert it and pass the new primary key
        *        back and return a true.
        *        If the row is an existing row it will be
        *        updated and return a true.
        * Use:   1. Create ReportImportAnomaly row.
        *        2. Populate contents of row.
        *        3. Create an integer to be populated with
        *           a new primary key from an Insert.
        *        4. Call with populated row and integer to
        *           hold new inserted primary key and List<clsBLLMessage>.
        *        5. Check if result = true to see if the transaction
        *           has been succesfully completed.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool SaveRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                            ref int rintPKRowJustInserted,
                            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Result of the insert or update that ran.
            bool blnResult = true;

            // Determine what action we need to call in DAL.
            // Insert we need a new row.
            // Update we need an existing row.
            try
            {
                // Same rule as the DataRow overload: key above 0 means update, otherwise insert.
                if (vobjReportImportAnomaly.lngPKReportImportAnomaly > 0)
                {
                    // The update path leaves rintPKRowJustInserted untouched.
                    blnResult = UpdateRow(vobjReportImportAnomaly, ref rlsBLLMessage);
                }
                else
                {
                    // The key written here must be copied back to the object by the caller before
                    // any later save.
                    blnResult = InsertRow(vobjReportImportAnomaly, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // True after a successful insert or update.
            return blnResult;
        }

        /***************************************************
        * SaveRow()
        * Need a way to save a new or existing ReportImportAnomaly row.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        a reference to a variable to hold
        *        the primary key of a newly inserted row
        *        a List<clsBLLMessage>,
        *        and a Connection and a Transaction.
        *        If the row is a new row the function will
        *        insert it and pass the new primary key
        *        back and return a true.
        *        If the row is an existing row it will be
        *        updated and return a true.
        * Use:   1. Create ReportImportAnomaly row.
        *        2. Populate contents of row.
        *        3. Create an integer to be populated with
        *           a new primary key from an Insert.
        *        4. Call with populated row and integer to
        *           hold new inserted primary key and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        *        5. Check if result = true to see if the transaction
        *           has been succesfully completed.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool SaveRow(dstReportImportAnomaly.tblReportImportAnomalyRow vdrReportImportAnomaly,
                    ref int rintPKRowJustInserted,
                    ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Result of the transactional insert or update.
            bool blnResult = true;

            // Determine what action we need to call in DAL.
            // Insert we need a new row.
            // Update we need an existing row.
            try
            {
                // A key above 0 selects the update; both paths use the caller's connection and
                // transaction.
                if (vdrReportImportAnomaly.lngPKReportImportAnomaly > 0)
                {
                    // No commit here; the caller finishes the transaction.
                    blnResult = UpdateRow(vdrReportImportAnomaly, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // The new key is returned before commit, and it only persists if the caller
                    // commits.
                    blnResult = InsertRow(vdrReportImportAnomaly, ref rintPKRowJustInserted, ref rlsBLLMessage,
                                          ref rcnn, ref rtrn);
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // The transaction is left open for the caller to roll back.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // The transaction is left open for the caller to roll back.
                throw err;
            }

            // Success still needs a commit by the caller.
            return blnResult;
        }

        /***************************************************
        * SaveRow()
        * Need a way to save a new or existing ReportImportAnomaly row.
        *
        * Needs: Populated ReportImportAnomaly table row,
        *        a reference to a variable to hold
        *        the primary key of a newly inserted row
        *        a List<clsBLLMessage>,
        *        and a Connection and a Transaction.
        *        If the row is a new row the function will
        *        insert it and pass the new primary key
        *        back and return a true.
        *        If the row is an existing row it will be
        *        updated and return a true.
        * Use:   1. Create ReportImportAnomaly row.
        *        2. Populate contents of row.
        *        3. Create an integer to be populated with
        *           a new primary key from an Insert.
        *        4. Call with populated row and integer to
        *           hold new inserted primary key and List<clsBLLMessage>.
        *           Be sure to pass a connection and a transaction.
        *        5. Check if result = true to see if the transaction
        *           has been succesfully completed.
        * Returns:  True on success, otherwise false.
        ***************************************************/
        public bool SaveRow(IXVENOR.Lists.Table.ReportImportAnomaly vobjReportImportAnomaly,
                    ref int rintPKRowJustInserted,
                    ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Result of the transactional insert or update for a List object.
            bool blnResult = true;

            // Determine what action we need to call in DAL.
            // Insert we need a new row.
            // Update we need an existing row.
            try
            {
                // Key above 0 means update; 0 or negative means insert, both within rtrn.
                if (vobjReportImportAnomaly.lngPKReportImportAnomaly > 0)
                {
                    // Commit stays with the caller.
                    blnResult = UpdateRow(vobjReportImportAnomaly, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // The new key only persists if the caller commits.
                    blnResult = InsertRow(vobjReportImportAnomaly, ref rintPKRowJustInserted, ref rlsBLLMessage,
                                          ref rcnn, ref rtrn);
                }
            }
            // Deal with SQL errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // The caller is responsible for rollback.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // The caller is responsible for rollback.
                throw err;
            }

            // Must be followed by a commit from the caller to persist.
            return blnResult;
        }

        /***************************************************
        * GetRowsByFKUser()
        * Reads ReportImportAnomaly rows by FK into a data table.
        *
        * Needs: Foreign Key Value and a ReportImportAnomaly table to hold data.
        * Use:   1. Create table and pass to function.
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  11/04/2018
        ***************************************************/
        public bool GetRowsByFKUser(int vintFK, ref dstReportImportAnomaly.tblReportImportAnomalyDataTable rdtReportImportAnomaly)
        {
            // Filters by user foreign key in the DAL. How a key with no rows is reported depends
            // on SelectByFKUser.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectByFKUser(vintFK, ref rdtReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // Matching rows are in the caller's table through the ref parameter.
            return blnResult;
        }

        /***************************************************
        * GetRowsByFKReportImportAnomalyPreviousYear()
        * Reads ReportImportAnomaly rows by FK into a data table.
        *
        * Needs: Foreign Key Value and a ReportImportAnomaly table to hold data.
        * Use:   1. Create table and pass to function.
        *        2. Then access table.
        * Returns:  True on success, otherwise false.
        * Created:  19/07/2017
        * Updated:  11/04/2018
        ***************************************************/
        public bool GetRowsByFKReportImportAnomalyPreviousYear(int vintFK, ref dstReportImportAnomaly.tblReportImportAnomalyDataTable rdtReportImportAnomaly)
        {
            // Filters by the previous-year anomaly foreign key.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Get data.
            try
            {
                // Call stored procedure to get records.
                blnResult = objReportImportAnomaly.SelectByFKReportImportAnomalyPreviousYear(vintFK, ref rdtReportImportAnomaly);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // Matching rows are in the caller's table.
            return blnResult;
        }

        /***************************************************
        * DeleteRowsByFKUser()
        * Deletes ReportImportAnomaly rows by FK.
        *
        * Needs: Foreign Key Value. 
        * Use:   Call function.. 
        * Returns:  True on success, otherwise false. 
        * Created:  19/07/2017 
        * Updated:  11/04/2018
        ***************************************************/
        public bool DeleteRowsByFKUser(int vintFK)
        {
            // Deletes every row for one user, not just a single row.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Delete rows.
            try
            {
                // Call stored procedure to delete records.
                blnResult = objReportImportAnomaly.DeleteByFKUser(vintFK);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // The DAL decides what a key with no rows returns.
            return blnResult;
        }

        /***************************************************
        * DeleteRowsByFKReportImportAnomalyPreviousYear()
        * Deletes ReportImportAnomaly rows by FK.
        *
        * Needs: Foreign Key Value. 
        * Use:   Call function.. 
        * Returns:  True on success, otherwise false. 
        * Created:  19/07/2017 
        * Updated:  11/04/2018
        ***************************************************/
        public bool DeleteRowsByFKReportImportAnomalyPreviousYear(int vintFK)
        {
            // Deletes every row linked to the given previous-year anomaly.
            bool blnResult = true;

            // Create a clsDALReportImportAnomaly.
            clsDALReportImportAnomaly objReportImportAnomaly = new clsDALReportImportAnomaly();

            // Delete rows.
            try
            {
                // Call stored procedure to delete records.
                blnResult = objReportImportAnomaly.DeleteByFKReportImportAnomalyPreviousYear(vintFK);
            }
            // Deal with SQL Errors.
            catch (SqlException errSQL)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw errSQL;
            }
            // Other errors.
            catch (Exception err)
            {
                // Pass error back to form.
                blnResult = false;
                // Rethrown to the form.
                throw err;
            }

            // The DAL result is returned unchanged.
            return blnResult;
        }
    }
}
