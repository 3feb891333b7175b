using System;
using System.Data.SqlClient;
using System.Collections.Generic;

using IXVENOR;
using static IXVENOR.Datasets.Standard.dstPayrollGroup;

namespace VALRAVAN {
    /// <summary>
    /// Business layer for payroll groups. Every method makes its own clsDALPayrollGroup, so no
    /// state is kept between calls. Results come back through ref parameters, and the bool reports
    /// success. Errors are thrown on, never turned into a false return.
    /// </summary>
    public class clsPayrollGroup {
        //Rather than leave the PayrollGroup field None.
        public bool InsertNoneRow( int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            Boolean hasPassed = true;
            tblPayrollGroupDataTable tblPayrollGroup = new tblPayrollGroupDataTable();
            tblPayrollGroupRow drPayrollGroup;
            clsDALPayrollGroup alstPayrollGroup = new clsDALPayrollGroup();

            try {
                //Assign first row with defaults
                drPayrollGroup = (tblPayrollGroupRow)tblPayrollGroup.NewRow();
                // Only the company, the name and a GUID are set. Every other column keeps the value
                // NewRow gives it.
                drPayrollGroup.lngFKCompany = vintFKCompany;
                drPayrollGroup.strPayrollGroupName = "(None)";
                InsertPayrollGroupGuid(ref drPayrollGroup);
                // rintPKRowJustInserted receives the new key from the DAL. The result of the
                // insert becomes the result of this method.
                hasPassed = alstPayrollGroup.InsertRow(drPayrollGroup, ref rintPKRowJustInserted);
            } catch (SqlException SQLEx) {
                // The flag is set but never returned, because the throw below leaves the method
                // first. Callers see an exception, not false.
                hasPassed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                hasPassed = false;
                throw Ex;
            } //End Try

            return hasPassed;
        } //End Sub
        //Rather than leave the PayrollGroup field None.
        public bool InsertNoneRow( int vintFKCompany, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            Boolean hasPassed = true;
            tblPayrollGroupDataTable tblPayrollGroup = new tblPayrollGroupDataTable();
            tblPayrollGroupRow drPayrollGroup;
            clsDALPayrollGroup alstPayrollGroup = new clsDALPayrollGroup();

            try {
                //Assign first row with defaults
                drPayrollGroup = (tblPayrollGroupRow)tblPayrollGroup.NewRow();
                drPayrollGroup.lngFKCompany = vintFKCompany;
                drPayrollGroup.strPayrollGroupName = "(None)";
                InsertPayrollGroupGuid(ref drPayrollGroup);
                // The connection and transaction are passed through unchanged, so this insert
                // joins the caller's transaction.
                hasPassed = alstPayrollGroup.InsertRow(drPayrollGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
            } catch (SqlException SQLEx) {
                hasPassed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                hasPassed = false;
                throw Ex;
            } //End Try

            return hasPassed;
        } //End Sub
        /// <summary>
        /// Looks up the "(None)" group of one company, as chosen by the DAL.
        /// </summary>
        public bool GetNoneByFKCompany( int vintFK, ref tblPayrollGroupDataTable rdtPayrollGroup) {
            bool hasPassed = true;
            clsDALPayrollGroup alstPayrollGroup = new clsDALPayrollGroup();

            try {
                hasPassed = alstPayrollGroup.SelectNoneByFKCompany(vintFK, ref rdtPayrollGroup);                
            } catch (SqlException SQLEx) {
                hasPassed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                hasPassed = false;
                throw Ex;
            } //End Try

            return hasPassed;
        } //End Sub
        /// <summary>
        /// Looks up a group by its name within one company. The matching rows go into
        /// rdtPayrollGroup.
        /// </summary>
        public bool GetPayrollGroupByNameForCompany( int vlngFKCompany, string vstrPayrollGroup, ref tblPayrollGroupDataTable rdtPayrollGroup) {
            bool hasPassed = true;
            clsDALPayrollGroup alstPayrollGroup = new clsDALPayrollGroup();

            try {
                hasPassed = alstPayrollGroup.SelectPayrollGroupByNameForCompany(vlngFKCompany, vstrPayrollGroup, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                hasPassed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                hasPassed = false;
                throw Ex;
            } //End Try

            return hasPassed;
        } //End Sub
        /// <summary>
        /// Turns a WPK value into the table's primary key. It returns 0 when the lookup reports
        /// failure, so 0 means "not found" to callers. For example, if WPK 57 matches a row whose
        /// lngPKPayrollGroup is 12, the method returns 12.
        /// </summary>
        public static int GetPayrollGroupPKFromWPK(int lngWPKPayrollGroup) {
            int lngReturn = 0;
            IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable PayrollGroupDT = new IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable();
            VALRAVAN.clsPayrollGroup bllPayrollGroup = new VALRAVAN.clsPayrollGroup();
            try {
                // Only a lookup that passes is read. If more than one row shares the WPK, the
                // first row in the table wins.
                if (bllPayrollGroup.GetRowsByWPKPayrollGroup(lngWPKPayrollGroup, ref PayrollGroupDT)) {
                    //Set return to the first record found.
                    lngReturn = PayrollGroupDT[0].lngPKPayrollGroup;
                } //End If
            } catch (SqlException SQLEx) {
                throw SQLEx;
            } catch (Exception Ex) {
                throw Ex;
            } //End Try

            return lngReturn;
        }
        /// <summary>
        /// Get a row.
        /// </summary>
        /// <param name="strGlobalId">The row's Global ID</param>
        /// <param name="rdtPayrollGroup">Bll data container for Getting the row</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool GetPayrollGroupRowByGlobalId(string strGlobalId, ref tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // strID holds the global ID, and InsertPayrollGroupGuid fills it on insert.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the row's info
                passed = objPayrollGroup.SelectPayrollGroupByGlobalId(strGlobalId, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Create a new GUID for the row being inserted
        /// </summary>
        /// <param name="vdrPayrollGroup">PayrollGroup BLL container row where the guid will be assigned</param>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public void InsertPayrollGroupGuid(ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup) {
            // Leaves a non-empty strID alone, so a row that already has a global ID keeps it. A
            // new GUID is made only when the ID is missing.
            try {
                //Create the Guid here when the row does not have one yet
                try {
                    // On a typed DataSet row, reading a column that holds DBNull throws
                    // StrongTypingException instead of giving null. The catches below treat that
                    // as "no ID yet".
                    if (string.IsNullOrEmpty(vdrPayrollGroup.strID)) {
                        vdrPayrollGroup.strID = Guid.NewGuid().ToString();
                    } //end if
                } catch (System.Data.StrongTypingException ex) {
                    vdrPayrollGroup.strID = Guid.NewGuid().ToString();
                } catch (System.InvalidCastException ex2) {
                    vdrPayrollGroup.strID = Guid.NewGuid().ToString();
                } //end try
            } catch (Exception Ex) {
                throw;
            }
        } // End
        /// <summary>
        /// Create a new GUID for the row being inserted
        /// </summary>
        /// <param name="vobjPayrollGroup">PayrollGroup List container for the row to have a guid assigned</param>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public void InsertPayrollGroupGuid(ref IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup) {
            // List-object version of the method above. It follows the same rule: keep a non-empty
            // strID, otherwise assign a new GUID string.
            try {
                //Create the Guid here when the row does not have one yet
                try {
                    // An empty string counts as missing, the same as null, so a row reset by
                    // SetRowDefaults gets a GUID on insert.
                    if (string.IsNullOrEmpty(vobjPayrollGroup.strID)) {
                        vobjPayrollGroup.strID = Guid.NewGuid().ToString();
                    } //end if
                } catch (System.Data.StrongTypingException ex) {
                    vobjPayrollGroup.strID = Guid.NewGuid().ToString();
                } catch (System.InvalidCastException ex2) {
                    vobjPayrollGroup.strID = Guid.NewGuid().ToString();
                } //end try
            } catch (Exception Ex) {
                throw;
            }
        } // End
        /// <summary>
        /// Fills the passed row with default values
        /// </summary>
        /// <param name="rdrPayrollGroup">Bll data container where row is filled</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow rdrPayrollGroup)
        {
            // Set up the variables
            bool passed = true;

            try {
                // All defaults are zero or empty. A zero key here means "no company / no
                // previous-year group" until the caller sets one.
                rdrPayrollGroup.lngFKCompany = 0;
                rdrPayrollGroup.strPayrollGroupName = "";
                rdrPayrollGroup.lngenmPortalStatus = 0;
                rdrPayrollGroup.lngWPKPayrollGroup = 0;
                rdrPayrollGroup.lngFKPayrollGroupPreviousYear = 0;
                // strID is set to empty on purpose. InsertPayrollGroupGuid treats empty as missing
                // and gives the row a new GUID when it is inserted.
                rdrPayrollGroup.strID = "";
            } catch (SqlException Ex) {
                // SQL istake. Re-throw Ex
                passed = false;
                throw Ex;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Gets a specific row of the PayrollGroup
        /// </summary>
        /// <param name="vintPK">The primary key, is an integer</param>
        /// <param name="rdtPayrollGroup">BLL layer container for a table of rows</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        /// <example>This sample show how you call the GetPayrollGroupRow function of the PayrollGroup class.
        /// <code>
        /// 	Dim intPK As Integer
        /// 	Dim ldtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        /// 	Dim llngReturn As Boolean
        /// 	llngReturn = GetPayrollGroup(1, objPayrollGroup)
        /// </code>
        /// </example>
        public bool GetPayrollGroupRow(int vintPK, ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Gets one row by primary key into the typed table.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectRow(vintPK, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Same lookup by primary key, but it fills a list of PayrollGroup objects instead of a
        /// DataTable.
        /// </summary>
        public bool GetPayrollGroupRow(int vintPK, ref List<IXVENOR.Lists.Table.PayrollGroup> rlsPayrollGroup) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectRow(vintPK, ref rlsPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Gets all rows of the PayrollGroup
        /// </summary>
        /// <param name="rdtPayrollGroup">BLL data container for the rows to be returned</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool GetPayrollGroupRows(ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Gets every payroll group row, with no filter.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectRows(ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// List version of the unfiltered read of all rows.
        /// </summary>
        public bool GetPayrollGroupRows(ref List<IXVENOR.Lists.Table.PayrollGroup> rlsPayrollGroup) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectRows(ref rlsPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Deletes a row from PayrollGroup
        /// </summary>
        /// <param name="vintPK">The primary key value</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool DeletePayrollGroupRow(int vintPK) {
            //Set up the variables
            bool passed = true;
            // Deletes the single row with this primary key. The result comes from the DAL.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for Deleteing the PayrollGroup info
                passed = objPayrollGroup.DeleteRow(vintPK);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Deletes all rows in PayrollGroup
        /// </summary>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool DeletePayrollGroupRows() {
            //Set up the variables
            bool passed = true;
            // Deletes every row in the table, not only those of one company. Use
            // DeleteRowsByFKCompany to limit the delete to one company.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for Deleteing the PayrollGroup info
                passed = objPayrollGroup.DeleteRows();
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Inserts a row into PayrollGroup
        /// </summary>
        /// <param name="vdrPayrollGroup">Row container with the row to be inserted</param>
        /// <returns>Returns true if it passes. False if it fails.</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;
            // Validation comes first. If it fails, the row is never changed or sent to the
            // database, and the reasons are added to rlsBLLMessage.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            // The GUID is assigned only after validation passes. A rejected row therefore keeps
            // the strID it came in with.
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Does not need check for global rowguid because the rowguid value is always newguid
                if (objPayrollGroupValidate.ValidatePayrollGroup(vdrPayrollGroup, ref rlsBLLMessage)) {
                    //Assign new global rowguid key value
                    InsertPayrollGroupGuid(ref vdrPayrollGroup);
                    // Call the DAL method for inserting the PayrollGroup info
                    passed = objPayrollGroup.InsertRow(vdrPayrollGroup, ref rintPKRowJustInserted);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// List-object version of InsertRow. It keeps the same order: validate, then assign the
        /// GUID, then insert.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;
            // rintPKRowJustInserted is written only when the DAL insert runs. After a failed
            // validation it still holds the caller's value.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Does not need check for global rowguid because the rowguid value is always newguid
                if (objPayrollGroupValidate.ValidatePayrollGroup(vobjPayrollGroup, ref rlsBLLMessage)) {
                    //Assign new global rowguid key value
                    InsertPayrollGroupGuid(ref vobjPayrollGroup);
                    // Call the DAL method for inserting the PayrollGroup info
                    passed = objPayrollGroup.InsertRow(vobjPayrollGroup, ref rintPKRowJustInserted);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Transactional insert. It runs on the caller's connection and transaction, so the caller
        /// decides whether to commit or roll back. It keeps the same order: validate, then assign
        /// the GUID, then insert.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Does not need check for global rowguid because the rowguid value is always newguid
                if (objPayrollGroupValidate.ValidatePayrollGroup(vdrPayrollGroup, ref rlsBLLMessage)) {
                    //Assign new global rowguid key value
                    InsertPayrollGroupGuid(ref vdrPayrollGroup);
                    // Call the DAL method for inserting the PayrollGroup info
                    passed = objPayrollGroup.InsertRow(vdrPayrollGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Transactional insert for the list object. The caller owns rcnn and rtrn and must finish
        /// the transaction.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Does not need check for global rowguid because the rowguid value is always newguid
                if (objPayrollGroupValidate.ValidatePayrollGroup(vobjPayrollGroup, ref rlsBLLMessage)) {
                    //Assign new global rowguid key value
                    InsertPayrollGroupGuid(ref vobjPayrollGroup);
                    // Call the DAL method for inserting the PayrollGroup info
                    passed = objPayrollGroup.InsertRow(vobjPayrollGroup, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Updates a row in PayrollGroup
        /// </summary>
        /// <param name="vdrPayrollGroup">Row container with the row to be updated</param>
        /// <returns>Returns true if it passes. False if it fails.</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;
            // An update never calls InsertPayrollGroupGuid, so the row's existing strID is written
            // as it stands.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Check for unique global rowguid errors and other validation errors
                if (objPayrollGroupValidate.ValidatePayrollGroup(vdrPayrollGroup, ref rlsBLLMessage)) {
                    // Call the DAL method for updating the PayrollGroup info
                    passed = objPayrollGroup.UpdateRow(vdrPayrollGroup);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// List-object version of UpdateRow. The row is sent to the DAL only when validation
        /// passes.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Check for unique global rowguid errors and other validation errors
                if (objPayrollGroupValidate.ValidatePayrollGroup(vobjPayrollGroup, ref rlsBLLMessage)) {
                    // Call the DAL method for updating the PayrollGroup info
                    passed = objPayrollGroup.UpdateRow(vobjPayrollGroup);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Transactional update on the caller's connection and transaction. Commit or rollback
        /// stays with the caller.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Check for unique global rowguid errors and other validation errors
                if (objPayrollGroupValidate.ValidatePayrollGroup(vdrPayrollGroup, ref rlsBLLMessage)) {
                    // Call the DAL method for updating the PayrollGroup info
                    passed = objPayrollGroup.UpdateRow(vdrPayrollGroup, ref rcnn, ref rtrn);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Transactional update for the list object. The caller still owns the transaction.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();
            clsPayrollGroupValidate objPayrollGroupValidate = new clsPayrollGroupValidate();

            try {
                //Check for unique global rowguid errors and other validation errors
                if (objPayrollGroupValidate.ValidatePayrollGroup(vobjPayrollGroup, ref rlsBLLMessage)) {
                    // Call the DAL method for updating the PayrollGroup info
                    passed = objPayrollGroup.UpdateRow(vobjPayrollGroup, ref rcnn, ref rtrn);
                } else {
                    //Validation filed and have the messages in rlsBLLMessage
                    passed = false;
                } //End If
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Saves a row of PayrollGroup
        /// </summary>
        /// <param name="vdrPayrollGroup">Row container with the PayrollGroup being saved</param>
        /// <returns>True if passes. False if failed</returns>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;

            try {
                // Only a key greater than 0 counts as an existing row. A key of 0 or a negative
                // key goes down the insert path. rintPKRowJustInserted is left untouched when the
                // row is updated.
                if (vdrPayrollGroup.lngPKPayrollGroup > 0) {
                    //To Update, make sure the pk is set greater than zero
                    passed = this.UpdateRow(vdrPayrollGroup, ref rlsBLLMessage);
                } else {
                    //To Insert, make sure the pk is set to null or zero
                    passed = this.InsertRow(vdrPayrollGroup, ref rintPKRowJustInserted, ref rlsBLLMessage);
                } //End If
            } catch (SqlException SQLEx) {
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // This is here to catch crash issues/etc.
            return passed;
        } // End
        /// <summary>
        /// List-object version of SaveRow. It uses the same rule: a key greater than 0 means
        /// update, anything else means insert.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage) {
            //Set up the variables
            bool passed = true;

            try {
                // For example, a key of 5 updates the row with key 5, while a key of 0 or -1
                // inserts a new row and reports its key.
                if (vobjPayrollGroup.lngPKPayrollGroup > 0) {
                    //To Update, make sure the pk is set greater than zero
                    passed = this.UpdateRow(vobjPayrollGroup, ref rlsBLLMessage);
                } else {
                    //To Insert, make sure the pk is set to null or zero
                    passed = this.InsertRow(vobjPayrollGroup, ref rintPKRowJustInserted, ref rlsBLLMessage);
                } //End If
            } catch (SqlException SQLEx) {
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // This is here to catch crash issues/etc.
            return passed;
        } // End
        /// <summary>
        /// Transactional SaveRow. Both branches pass rcnn and rtrn on, so the insert or update
        /// joins the caller's transaction.
        /// </summary>
        public bool SaveRow(IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow vdrPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;

            try {
                if (vdrPayrollGroup.lngPKPayrollGroup > 0) {
                    //To Update, make sure the pk is set greater than zero
                    passed = this.UpdateRow(vdrPayrollGroup, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } else {
                    //To Insert, make sure the pk is set to null or zero
                    passed = this.InsertRow(vdrPayrollGroup, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //End If
            } catch (SqlException SQLEx) {
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // This is here to catch crash issues/etc.
            return passed;
        } // End
        /// <summary>
        /// Transactional SaveRow for the list object. It chooses between insert and update with the
        /// same key greater than 0 rule.
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.PayrollGroup vobjPayrollGroup, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
                    ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            //Set up the variables
            bool passed = true;

            try {
                if (vobjPayrollGroup.lngPKPayrollGroup > 0) {
                    //To Update, make sure the pk is set greater than zero
                    passed = this.UpdateRow(vobjPayrollGroup, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } else {
                    //To Insert, make sure the pk is set to null or zero
                    passed = this.InsertRow(vobjPayrollGroup, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                } //End If
            } catch (SqlException SQLEx) {
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // This is here to catch crash issues/etc.
            return passed;
        } // End
        /// <summary>
        /// Gets all rows of the PayrollGroup
        /// </summary>
        /// <param name="vintFK">The FK input value, is an integer</param>
        /// <param name="rdtPayrollGroup">tblPayrollGroups container</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        /// <example>This sample show how you call the GetPayrollGroupRow function of the PayrollGroup class.
        /// <code>
        /// 	Dim intPK As Integer
        /// 	Dim ldtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        /// 	Dim llngReturn As Boolean
        /// 	llngReturn = GetPayrollGroup(1, objPayrollGroup)
        /// </code>
        /// </example>
        public bool GetRowsByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Gets all groups of one company. The "(None)" group added by InsertNoneRow is
            // included like any other group.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectByFKCompany(vintFK, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
          /// <summary>
          /// Gets all rows of the PayrollGroup
          /// </summary>
          /// <param name="vintFK">The FK input value, is an integer</param>
          /// <param name="rdtPayrollGroup">tblPayrollGroups container</param>
          /// <returns>True if passes. False if failed</returns>
          /// <remarks>This is the exception handling function for the BLL</remarks>
          /// <example>This sample show how you call the GetPayrollGroupRow function of the PayrollGroup class.
          /// <code>
          /// 	Dim intPK As Integer
          /// 	Dim ldtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
          /// 	Dim llngReturn As Boolean
          /// 	llngReturn = GetPayrollGroup(1, objPayrollGroup)
          /// </code>
          /// </example>
        public bool GetRowsByFKPayrollGroupPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Gets the groups whose lngFKPayrollGroupPreviousYear equals vintFK, meaning the
            // groups that point back to that earlier group.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectByFKPayrollGroupPreviousYear(vintFK, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Gets all rows of the PayrollGroup
        /// </summary>
        /// <param name="venm">The enum input value, is an integer</param>
        /// <param name="rdtPayrollGroup">tblPayrollGroups container</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        /// <example>This sample show how you call the GetPayrollGroupRow function of the PayrollGroup class.
        /// <code>
        /// 	Dim intPK As Integer
        /// 	Dim ldtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        /// 	Dim llngReturn As Boolean
        /// 	llngReturn = GetPayrollGroup(1, objPayrollGroup)
        /// </code>
        /// </example>
        public bool GetRowsByEnumPortalStatus(int venm, ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Filters on lngenmPortalStatus. The value is passed to the DAL as an int.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectByEnumPortalStatus(venm, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Gets all rows of the PayrollGroup
        /// </summary>
        /// <param name="vlngWPK">The WPK input value, is an integer</param>
        /// <param name="rdtPayrollGroup">tblPayrollGroups container</param>
        /// <returns>True if passes. False if failed</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        /// <example>This sample show how you call the GetPayrollGroupRow function of the PayrollGroup class.
        /// <code>
        /// 	Dim intPK As Integer
        /// 	Dim ldtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        /// 	Dim llngReturn As Boolean
        /// 	llngReturn = GetPayrollGroup(1, objPayrollGroup)
        /// </code>
        /// </example>
        public bool GetRowsByWPKPayrollGroup(int vlngWPK, ref IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup) {
            //Set up the variables
            bool passed = true;
            // Lookup by WPK, used by GetPayrollGroupPKFromWPK. That method reads only the first
            // row of the result.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for getting the PayrollGroup info
                passed = objPayrollGroup.SelectByWPKPayrollGroup(vlngWPK, ref rdtPayrollGroup);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Deletes all rows of the PayrollGroup managed by the FK of the calling code
        /// </summary>
        /// <param name="vintFK">The FK input value, is an integer</param>
        /// <returns>Returns true if it passes. False if it fails.</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool DeleteRowsByFKCompany(int vintFK) {
            //Set up the variables
            bool passed = true;
            // Deletes all groups of one company, including its "(None)" group.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for deleting the PayrollGroup info
                passed = objPayrollGroup.DeleteByFKCompany(vintFK);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
        /// <summary>
        /// Deletes all rows of the PayrollGroup managed by the FK of the calling code
        /// </summary>
        /// <param name="vintFK">The FK input value, is an integer</param>
        /// <returns>Returns true if it passes. False if it fails.</returns>
        /// <remarks>This is the exception handling function for the BLL</remarks>
        public bool DeleteRowsByFKPayrollGroupPreviousYear(int vintFK) {
            //Set up the variables
            bool passed = true;
            // Deletes every group whose lngFKPayrollGroupPreviousYear equals vintFK.
            clsDALPayrollGroup objPayrollGroup = new clsDALPayrollGroup();

            try {
                // Call the DAL method for deleting the PayrollGroup info
                passed = objPayrollGroup.DeleteByFKPayrollGroupPreviousYear(vintFK);
            } catch (SqlException SQLEx) {
                // SQLEx is the name of the actual exception that was caught
                // Sql erros. Re-throw Ex
                passed = false;
                throw SQLEx;
            } catch (Exception Ex) {
                // General Exception. Re-throw Ex
                passed = false;
                throw Ex;
            } // End Try

            // Catches that crash/etc. would stop the return below
            return passed;
        } // End
    } // End Class
} // End Namespace
