namespace VALRAVAN
{
    #region "Namespaces" 

    using System;
    using System.Data.SqlClient;
    using System.Collections.Generic;
    using IXVENOR;
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Lists.Table;
    using GalneRen.Generic.Constants;
    using tblNotificationUpdateRow = IXVENOR.Datasets.Standard.dstNotificationUpdate.tblNotificationUpdateRow;
    using tblNotificationUpdateDataTable = IXVENOR.Datasets.Standard.dstNotificationUpdate.tblNotificationUpdateDataTable;

    #endregion

    /// <summary>
    /// Business layer for tax notice records. Each public method creates its own data layer object,
    /// so no state is kept between calls. Every operation has one overload for a typed dataset row
    /// and one for the NotificationUpdate list object, and the write operations also come in a pair
    /// that takes an open connection and transaction from the caller so several writes can share
    /// one unit of work.
    /// </summary>
    public class clsNotificationUpdate
    {

        #region "Generated methods"

        #region "Function - SetRowDefaults - Does not cause validation errors when entering data"
        /// <summary>
        /// Returns a row with the default values for the table.
        /// </summary>
        /// <param name="rdrNotificationUpdate">reference row to the data - the default values are filled in within this routine.</param>
        /// <returns>True - record was inserted, otherwise it was not set.</returns>
        public bool SetRowDefaults(ref tblNotificationUpdateRow rdrNotificationUpdate)
        {
            // The method can only return true; any failure while setting a column leaves through
            // the rethrown exception instead of a false result.
            bool blnRowDefaultsSet = true;

            try
            {
                // Defaults are plain values (zero, empty string, the shared default date, false)
                // chosen so a new row can be edited without column errors before the user has
                // filled it in. The primary key is not set here, so SaveRow will treat the row as
                // new.
                rdrNotificationUpdate.lngFKEmployee = 0;
                // All date columns share the one default from clsDefaultColumnValues so that code
                // elsewhere can compare against a single value to tell an unset date.
                rdrNotificationUpdate.datIssueDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotificationUpdate.datReceivedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotificationUpdate.strTaxYearEnd = "";
                rdrNotificationUpdate.lngFormType = 0;
                rdrNotificationUpdate.lngSequenceNumber = 0;
                rdrNotificationUpdate.strEmployerRef = "";
                rdrNotificationUpdate.strTitle = "";
                rdrNotificationUpdate.strForenames = "";
                rdrNotificationUpdate.strSurname = "";
                rdrNotificationUpdate.strNINO = "";
                rdrNotificationUpdate.strWorksNumber = "";
                rdrNotificationUpdate.datEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotificationUpdate.strTaxCode = "";
                rdrNotificationUpdate.strWeek1Month1Indicator = "";
                // The previous pay and tax totals start at zero, and their currency columns start
                // empty rather than with any assumed currency.
                rdrNotificationUpdate.dblTotalPreviousPay = 0;
                rdrNotificationUpdate.strTotalPreviousPayCurrency = "";
                rdrNotificationUpdate.dblTotalPreviousTax = 0;
                rdrNotificationUpdate.strTotalPreviousTaxCurrency = "";
                rdrNotificationUpdate.XMLFile = "";
                rdrNotificationUpdate.dtmStudentLoanStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                // blnProcessed starts false, so a freshly defaulted notice is always treated as
                // not yet processed.
                rdrNotificationUpdate.dtmSLoanStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;                rdrNotificationUpdate.blnProcessed = false;
            }
            catch (SqlException vobjException)
            {
                // The flag is cleared before rethrowing, but the exception means the caller never
                // receives it.
                blnRowDefaultsSet = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnRowDefaultsSet = false;
                throw vobjException;
            }
            return blnRowDefaultsSet;
        }
        #endregion
        #region "Function - GetNotificationUpdateRow - By PK"
        /// <summary>
        /// Gets the NotificationUpdate row when given the Primary Key as a parameter.
        /// </summary>
        /// <param name="vintPK">Integer - The Primary Key of the row being requested.</param>
        /// <param name="rdtNotificationUpdate">Data Table is returned to the calling routine.</param>
        /// <returns>True if no problem, False if exception occurs.</returns>
        public bool GetNotificationUpdateRow(int vintPK, ref tblNotificationUpdateDataTable rdtNotificationUpdate)
        {
            // The result comes from the data layer; exceptions are rethrown, so a false return can
            // only come from the data layer itself.
            bool blnItemFound = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // The data table is passed by reference and is filled by the data layer.
                blnItemFound = clsDALNotificationUpdateObject.SelectRow(vintPK, ref rdtNotificationUpdate);
            }
            catch (SqlException vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            return blnItemFound;
        }
        /// <summary>
        /// Gets the NotificationUpdate row when given the Primary Key as a parameter.
        /// </summary>
        /// <param name="vintPK">Integer - The Primary Key of the row being requested.</param>
        /// <param name="rlsNotificationUpdate">Data is returned in a custom List to the calling routine.</param>
        /// <returns>True if no problem, False if exception occurs.</returns>
        public bool GetNotificationUpdateRow(int vintPK, ref List<NotificationUpdate> rlsNotificationUpdate)
        {
            // As with the data table overload, false only comes from the data layer; errors
            // surface as exceptions.
            bool blnItemFound = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // The list is passed by reference and is filled by the data layer.
                blnItemFound = clsDALNotificationUpdateObject.SelectRow(vintPK, ref rlsNotificationUpdate);
            }
            catch (SqlException vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            return blnItemFound;
        }
        #endregion
        #region "Function - GetNotificationUpdateRows - "
        /// <summary>
        /// Gets ALL of the rows for the whole NotificationUpdate table.
        /// </summary>
        /// <param name="rdtNotificationUpdate">Data Table is returned to the calling routine.</param>
        /// <returns>True if no problem, False if exception occurs.</returns>
        public bool GetNotificationUpdateRows(ref tblNotificationUpdateDataTable rdtNotificationUpdate)
        {
            // Reads the whole table with no filter, so the cost grows with the number of stored
            // notices.
            bool blnItemFound = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                blnItemFound = clsDALNotificationUpdateObject.SelectRows(ref rdtNotificationUpdate);
            }
            catch (SqlException vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            return blnItemFound;
        }
        /// <summary>
        /// Gets ALL of the rows for the whole NotificationUpdate table.
        /// </summary>
        /// <param name="rlsNotificationUpdate">Data is returned in a custom List to the calling routine.</param>
        /// <returns>True if no problem, False if exception occurs.</returns>
        public bool GetNotificationUpdateRows(ref List<NotificationUpdate> rlsNotificationUpdate)
        {
            // Reads the whole table into the list with no filter.
            bool blnItemFound = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                blnItemFound = clsDALNotificationUpdateObject.SelectRows(ref rlsNotificationUpdate);
            }
            catch (SqlException vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            return blnItemFound;
        }
        #endregion
        #region "Function - DeleteNotificationUpdateRow"
        /// <summary>
        /// Deletes the NotificationUpdate record for a given Primary Key.
        /// </summary>
        /// <param name="vintPK">Primary Key value.</param>
        public bool DeleteNotificationUpdateRow(int vintPK)
        {
            // Holds the data layer's delete result despite its name; exceptions are rethrown
            // rather than turned into false.
            bool blnRowInserted = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // Deletes by primary key only, with no validation step before it.
                blnRowInserted = clsDALNotificationUpdateObject.DeleteRow(vintPK);
            }
            catch (SqlException vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            return blnRowInserted;
        }
        #endregion
        #region "Function - DeleteNotificationUpdateRows"
        /// <summary>
        /// Deletes ALL NotificationUpdate records (if any exist).
        /// </summary>
        public bool DeleteNotificationUpdateRows()
        {
            // Holds the data layer's delete result despite its name.
            bool blnRowInserted = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // Removes every notice for every employee, not just one; DeleteRowsByFKEmployee is
                // the narrower call.
                blnRowInserted = clsDALNotificationUpdateObject.DeleteRows();
            }
            catch (SqlException vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            return blnRowInserted;
        }
        #endregion
        #region "Function - InsertRow - No sqlConnection, sqlTransaction variables"
        /// <summary>
        /// Inserts a NotificationUpdate record, and checks for whether a Transaction is in place.  
        /// When in place it lets the current transaction commit the changes, and when NOT in 
        /// place it will ensure that any changes are committed.  Validation is checked as well.
        ///     NOTE: if a data row was passed into the method then the row passed will have the primary
        ///           key of the row just inserted added, otherwise the data needed can be retrieved from
        ///           the rintPKRowJustInserted integer and the database can be interogated to find what 
        ///           has been entered quickly.
        /// </summary>
        /// <param name="vdrNotificationUpdate">NotificationUpdate Data Record that is passed in.</param>
        /// <param name="rintPKRowJustInserted"></param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <returns>True - record was inserted, otherwise it was not set.</returns>
        public bool InsertRow(tblNotificationUpdateRow vdrNotificationUpdate, ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Starts true but is always replaced by either the data layer result or false from
            // validation.
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validation runs before any database call, so a row that fails it never reaches
                // the data layer and any messages raised are added to rlsBLLMessage for the caller
                // to show.
                if (clsvalidateObject.ValidateNotificationUpdate(vdrNotificationUpdate, ref rlsBLLMessage))
                {
                    // The data layer decides the result here; a false from it means the insert did
                    // not happen even though validation passed.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.InsertRow(vdrNotificationUpdate, ref rintPKRowJustInserted);
                }
                else
                {
                    // A validation failure is reported as false, not as an exception, so callers
                    // must check both the return value and rlsBLLMessage.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <summary>
        /// Inserts a NotificationUpdate record, and checks for whether a Transaction is in place.  
        /// When in place it lets the current transaction commit the changes, and when NOT in 
        /// place it will ensure that any changes are committed.  Validation is checked as well.
        ///     NOTE: if a data row was passed into the method then the row passed will have the primary
        ///           key of the row just inserted added, otherwise the data needed can be retrieved from
        ///           the rintPKRowJustInserted integer and the database can be interogated to find what 
        ///           has been entered quickly.
        /// </summary>
        /// <param name="vobjNotificationUpdate">NotificationUpdate Data Record that is passed in.</param>
        /// <param name="rintPKRowJustInserted"></param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <returns>True - record was inserted, otherwise it was not set.</returns>
        public bool InsertRow(NotificationUpdate vobjNotificationUpdate, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validation comes first; if it fails nothing is written and the reasons are left
                // in rlsBLLMessage.
                if (clsvalidateObject.ValidateNotificationUpdate(vobjNotificationUpdate, ref rlsBLLMessage))
                {
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.InsertRow(vobjNotificationUpdate, ref rintPKRowJustInserted);
            }
                else
                {
                    // Validation failure returns false rather than throwing.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
        }
            return blnFunctionReturnValue;
        }
        #endregion
        #region "Function - InsertRow - Has sqlConnection, sqlTransaction variables"
        /// <summary>
        /// Inserts a NotificationUpdate record, and checks for whether a Transaction is in place.  
        /// When in place it lets the current transaction commit the changes, and when NOT in 
        /// place it will ensure that any changes are committed.  Validation is checked as well.
        ///     NOTE: if a data row was passed into the method then the row passed will have the primary
        ///           key of the row just inserted added, otherwise the data needed can be retrieved from
        ///           the rintPKRowJustInserted integer and the database can be interogated to find what 
        ///           has been entered quickly.
        /// </summary>
        /// <param name="vdrNotificationUpdate">NotificationUpdate Data Record that is passed in.</param>
        /// <param name="rintPKRowJustInserted"></param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <param name="rcnn">sqlConnection variable.</param> 
        /// <param name="rtrn">sqlTransaction variable.</param> 
        /// <returns>True - record was inserted, otherwise it was not set.</returns>
        public bool InsertRow(tblNotificationUpdateRow vdrNotificationUpdate, ref int rintPKRowJustInserted,
                                    ref List<clsBLLMessage> rlsBLLMessage,
                                    ref SqlConnection rcnn,
                                    ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validation runs before the row is written on the caller's transaction, so a
                // failing row adds nothing to that transaction.
                if (clsvalidateObject.ValidateNotificationUpdate(vdrNotificationUpdate, ref rlsBLLMessage))
                {
                    // The caller's connection and transaction are handed to the data layer, so the
                    // insert becomes part of the caller's unit of work and the caller decides when
                    // it is committed or rolled back.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.InsertRow(vdrNotificationUpdate, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failure returns false; the caller's transaction is left untouched
                    // and is still the caller's to finish.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <summary>
        /// Inserts a NotificationUpdate record, and checks for whether a Transaction is in place.  
        /// When in place it lets the current transaction commit the changes, and when NOT in 
        /// place it will ensure that any changes are committed.  Validation is checked as well.
        ///     NOTE: if a data row was passed into the method then the row passed will have the primary
        ///           key of the row just inserted added, otherwise the data needed can be retrieved from
        ///           the rintPKRowJustInserted integer and the database can be interogated to find what 
        ///           has been entered quickly.
        /// </summary>
        /// <param name="vobjNotificationUpdate">NotificationUpdate Data Record that is passed in.</param>
        /// <param name="rintPKRowJustInserted"></param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <param name="rcnn">sqlConnection variable.</param> 
        /// <param name="rtrn">sqlTransaction variable.</param> 
        /// <returns>True - record was inserted, otherwise it was not set.</returns>
        public bool InsertRow(NotificationUpdate vobjNotificationUpdate, ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage, 
                                ref SqlConnection rcnn, 
                                ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validate first, so an invalid object never joins the caller's transaction.
                if (clsvalidateObject.ValidateNotificationUpdate(vobjNotificationUpdate, ref rlsBLLMessage))
                {
                    // The insert is made on the caller's connection and transaction, which stay
                    // owned by the caller.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.InsertRow(vobjNotificationUpdate, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // A validation failure returns false and leaves the caller's transaction as it
                    // was.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        #endregion
        #region "Function - UpdateRow - No sqlConnection, sqlTransaction variables"
        /// <summary>
        ///     Updates the Notification Update data row
        /// </summary>
        /// <param name="vdrNotificationUpdate">Data Row to be updated.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        public bool UpdateRow(tblNotificationUpdateRow vdrNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // An update is validated with the same rules as an insert, so a row that could not
                // be inserted cannot be updated into that state either.
                if (clsvalidateObject.ValidateNotificationUpdate(vdrNotificationUpdate, ref rlsBLLMessage))
                {
                    // The data layer result is returned as is; false here means the update did not
                    // take effect.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.UpdateRow(vdrNotificationUpdate);
                }
                else
                {
                    // Validation failure returns false and writes nothing; the reasons are in
                    // rlsBLLMessage.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <summary>
        ///     Updates the Notification Update data row
        /// </summary>
        /// <param name="vobjNotificationUpdate">Data Row to be updated.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        public bool UpdateRow(NotificationUpdate vobjNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Same validation as an insert is applied before the update is attempted.
                if (clsvalidateObject.ValidateNotificationUpdate(vobjNotificationUpdate, ref rlsBLLMessage))
                {
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.UpdateRow(vobjNotificationUpdate);
                }
                else
                {
                    // Validation failure returns false and writes nothing.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        #endregion
        #region "Function - UpdateRow - Has sqlConnection, sqlTransaction variables"
        /// <summary>
        ///     Updates the Notification Update data row
        /// </summary>
        /// <param name="vdrNotificationUpdate">Data Row to be updated.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <param name="rcnn">sqlConnection variable.</param> 
        /// <param name="rtrn">sqlTransaction variable.</param> 
        public bool UpdateRow(tblNotificationUpdateRow vdrNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validation runs before the update joins the caller's transaction.
                if (clsvalidateObject.ValidateNotificationUpdate(vdrNotificationUpdate, ref rlsBLLMessage))
                {
                    // The update is made on the caller's connection and transaction; committing or
                    // rolling back stays with the caller.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.UpdateRow(vdrNotificationUpdate, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failure returns false and leaves the caller's transaction
                    // untouched.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <summary>
        ///     Updates the Notification Update data row
        /// </summary>
        /// <param name="vobjNotificationUpdate">Data Row to be updated.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param> 
        /// <param name="rcnn">sqlConnection variable.</param> 
        /// <param name="rtrn">sqlTransaction variable.</param> 
        public bool UpdateRow(NotificationUpdate vobjNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            clsNotificationUpdateValidate clsvalidateObject = new clsNotificationUpdateValidate();
            try
            {
                // Validate first so an invalid object is never written inside the caller's
                // transaction.
                if (clsvalidateObject.ValidateNotificationUpdate(vobjNotificationUpdate, ref rlsBLLMessage))
                {
                    // The update runs on the caller's connection and transaction, which remain the
                    // caller's to commit or roll back.
                    blnFunctionReturnValue = clsDALNotificationUpdateObject.UpdateRow(vobjNotificationUpdate, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failure returns false and leaves the caller's transaction
                    // untouched.
                    blnFunctionReturnValue = false;
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        #endregion

        #region "Function - SaveRow"
        /// <param name="vdrNotificationUpdate">tblNotificationUpdateRow table row to save..
        /// </param>
        /// <param name="rintPKRowJustInserted">The newly inserted primary key to return.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param>
        /// <returns>True - Row was saved, otherwise it was not.</returns>
        public bool SaveRow(tblNotificationUpdateRow vdrNotificationUpdate, 
                                ref int rintPKRowJustInserted, 
                                ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Starts true but is always replaced by the result of UpdateRow or InsertRow.
            bool blnFunctionReturnValue = true;
            try
            {
                // A primary key above zero is taken to mean the row already exists, so it is
                // updated; zero or any negative key sends the row down the insert path instead.
                // Rows built by SetRowDefaults never set the key, so they are expected to arrive
                // here unsaved and be inserted.
                if (vdrNotificationUpdate.lngPKNotificationUpdate > 0)
                {
                    blnFunctionReturnValue = UpdateRow(vdrNotificationUpdate, ref rlsBLLMessage);
                }
                else
                {
                    // Only this branch can write rintPKRowJustInserted; on the update branch the
                    // caller's value is left exactly as it was passed in.
                    blnFunctionReturnValue = InsertRow(vdrNotificationUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <param name="vobjNotificationUpdate">NotificationUpdate object, copy of table row to save..
        /// </param>
        /// <param name="rintPKRowJustInserted">The newly inserted primary key to return.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param>
        /// <returns>True - Row was saved, otherwise it was not.</returns>
        public bool SaveRow(NotificationUpdate vobjNotificationUpdate, 
                                ref int rintPKRowJustInserted, 
                                ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnFunctionReturnValue = true;
            try
            {
                // Same rule as the row overload: a key above zero updates, zero or less inserts.
                if (vobjNotificationUpdate.lngPKNotificationUpdate > 0)
                {
                    blnFunctionReturnValue = UpdateRow(vobjNotificationUpdate, ref rlsBLLMessage);
                }
                else
                {
                    // rintPKRowJustInserted is only filled on this insert branch; an update leaves
                    // it unchanged.
                    blnFunctionReturnValue = InsertRow(vobjNotificationUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        #endregion
        #region "Function - SaveRow - With connection and transaction parameters"
        /// <param name="vdrNotificationUpdate">NotificationUpdate table row to save..
        /// </param>
        /// <param name="rintPKRowJustInserted">The newly inserted primary key to return.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param>
        /// <param name="rcnn">sqlConnection variable.</param>
        /// <param name="rtrn">sqlTransaction variable.</param>
        /// <returns>True - Row was saved, otherwise it was not.</returns>
        public bool SaveRow(tblNotificationUpdateRow vdrNotificationUpdate, 
                                ref int rintPKRowJustInserted, 
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            try
            {
                // A key above zero updates and anything else inserts, and both paths run on the
                // caller's connection and transaction rather than opening their own.
                if (vdrNotificationUpdate.lngPKNotificationUpdate > 0)
                {
                    blnFunctionReturnValue = UpdateRow(vdrNotificationUpdate, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // Only the insert branch writes rintPKRowJustInserted.
                    blnFunctionReturnValue = InsertRow(vdrNotificationUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        /// <param name="vobjNotificationUpdate">NotificationUpdate object, copy of table row to save..
        /// </param>
        /// <param name="rintPKRowJustInserted">The newly inserted primary key to return.</param>
        /// <param name="rlsBLLMessage">list of messages raised should there be any validation messages raised.</param>
        /// <param name="rcnn">sqlConnection variable.</param>
        /// <param name="rtrn">sqlTransaction variable.</param>
        /// <returns>True - Row was saved, otherwise it was not.</returns>
        public bool SaveRow(NotificationUpdate vobjNotificationUpdate, 
                                ref int rintPKRowJustInserted, 
                                ref List<clsBLLMessage> rlsBLLMessage,
                                ref SqlConnection rcnn,
                                ref SqlTransaction rtrn)
        {
            bool blnFunctionReturnValue = true;
            try
            {
                // Same key rule as the other SaveRow overloads, with the caller's connection and
                // transaction passed straight through.
                if (vobjNotificationUpdate.lngPKNotificationUpdate > 0)
                {
                    blnFunctionReturnValue = UpdateRow(vobjNotificationUpdate, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // Only the insert branch writes rintPKRowJustInserted.
                    blnFunctionReturnValue = InsertRow(vobjNotificationUpdate, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnFunctionReturnValue = false;
                throw vobjException;
            }
            return blnFunctionReturnValue;
        }
        #endregion
        #region "Function - GetRowsByFKEmployee - FK is not PK"
        /// <summary>
        /// Gets the NotificationUpdate row when given the Foreign Key as a parameter.
        /// </summary>
        /// <param name="vintFK">Integer - The Foreign Key of the row being requested.</param>
        /// <param name="rdtNotificationUpdate">Data Table is returned to the calling routine.</param>
        /// <returns>True if no problem, False if exception occurs.</returns>
        public bool GetRowsByFKEmployee(int vintFK, ref tblNotificationUpdateDataTable rdtNotificationUpdate)
        {
            // Several notices can exist for one employee, so the table may come back with more
            // than one row, or none.
            bool blnItemFound = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // Filters on the employee foreign key, not the notice primary key.
                blnItemFound = clsDALNotificationUpdateObject.SelectByFKEmployee(vintFK, ref rdtNotificationUpdate);
            }
            catch (SqlException vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnItemFound = false;
                throw vobjException;
            }
            return blnItemFound;
        }
        #endregion
        #region "Function - DeleteRowsByFKEmployee - FK is not PK"
        /// <summary>
        /// Deletes ALL NotificationUpdate records (if any exist) for a given Foreign Key.
        /// </summary>
        /// <param name="vintFK">Foreign Key value.</param>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            // Holds the data layer's delete result despite its name.
            bool blnRowInserted = true;
            clsDALNotificationUpdate clsDALNotificationUpdateObject = new clsDALNotificationUpdate();
            try
            {
                // Removes all notices held for this employee in one call, with no validation step
                // before it.
                blnRowInserted = clsDALNotificationUpdateObject.DeleteByFKEmployee(vintFK);
            }
            catch (SqlException vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            catch (Exception vobjException)
            {
                blnRowInserted = false;
                throw vobjException;
            }
            return blnRowInserted;
        }
        #endregion

        #endregion


    }
}
