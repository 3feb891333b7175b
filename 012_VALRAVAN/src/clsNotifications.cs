using System;
using System.Collections.Generic;
using System.Linq;

using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists;

namespace VALRAVAN
{
    /// <summary>
    /// Business-layer wrapper over clsDALNotifications. Each write is validated by
    /// clsNotificationsValidate before any database call. Every method rethrows errors, so a false
    /// return means only a validation failure or a false result from the data layer.
    /// </summary>
    public class clsNotifications
    {
        #region Class Member Methods

        //====================================================================================================
        /// <summary>
        /// Sets the values of a datarow back to their default values defined in
        /// clsDefaultColumnValues.
        /// </summary>
        /// <param name="rdrNotifications">A Notifications datarow. 
        /// Passed by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool SetRowDefaults(ref dstNotifications.tblNotificationsRow rdrNotifications)
        {
            // Stays true unless an exception is thrown, and every exception is rethrown, so
            // callers never see false from this method.
            bool blnReturn = true;

            try
            {
                // The company key is reset to zero, so a caller must set lngFKCompany again before
                // saving. lngPKNotifications is not reset, so a row that had a key will still be
                // updated, not inserted, by SaveRow.
                rdrNotifications.lngFKCompany = 0;
                // Dates take the shared default value rather than DBNull, so the typed row
                // accessors can read them without a null check.
                rdrNotifications.datIssueDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotifications.datReceivedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotifications.strTaxYearEnd = "";
                rdrNotifications.lngFormType = 0;
                rdrNotifications.lngSequenceNumber = 0;
                rdrNotifications.strHeaderText = "";
                rdrNotifications.strEmployerRef = "";
                rdrNotifications.strName1 = "";
                rdrNotifications.strName2 = "";
                rdrNotifications.XMLFile = "";
                rdrNotifications.strAORef = "";
                rdrNotifications.strNotificationText = "";
                rdrNotifications.strLiabilityType1 = "";
                rdrNotifications.strLiabilityType2 = "";
                rdrNotifications.strLiabilityType3 = "";
                rdrNotifications.datDateDue = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrNotifications.strFirstTaxYear = "";
                rdrNotifications.strSecondTaxYear = "";
                rdrNotifications.strBusinessName1 = "";
                rdrNotifications.strBusinessName2 = "";
                // The amount goes to zero and its currency to an empty string, so the pair stays
                // consistent on a reset row.
                rdrNotifications.dblIncentiveAmount = 0;
                rdrNotifications.strIncentiveAmountCurrency = "";
                // A reset row counts as not processed.
                rdrNotifications.blnProcessed = false;

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Gets a Notifications row by is Primary Key value.
        /// </summary>
        /// <param name="vintPK">An integer representing the PK value of the row that 
        /// is to be retreived from the Notifications table.</param>
        /// <param name="rdtNotifications">A datatable of datarows (this datatable should 
        /// already have the correct column structure optaine via a call to a 
        /// DAL method that starts with "GetSchema".  The 
        /// datatable is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool GetNotificationsRow(int vintPK, ref dstNotifications.tblNotificationsDataTable rdtNotifications)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // The table passed in must already have the schema from a GetSchema call, because
                // the data layer fills it in place.
                blnReturn = objNotifications.SelectRow(vintPK, ref rdtNotifications);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Gets a Notifications row by is Primary Key value.  A List type collection is returned.
        /// </summary>
        /// <param name="vintPK">An integer representing the PK value of the row that 
        /// is to be retreived from the Notifications table.</param>
        /// <param name="rlsNotifications">A list of Notificationsos (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool GetNotificationsRow(int vintPK, ref List<IXVENOR.Lists.Table.Notifications> rlsNotifications)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // The list overload of the same lookup; the list is filled through the reference
                // parameter.
                blnReturn = objNotifications.SelectRow(vintPK, ref rlsNotifications);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Gets all the rows from the Notifications table.
        /// </summary>
        /// <param name="rdtNotifications">A datatable of datarows (this datatable should 
        /// already have the correct column structure optaine via a call to a 
        /// DAL method that starts with "GetSchema".  The 
        /// datatable is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool GetNotificationsRows(ref dstNotifications.tblNotificationsDataTable rdtNotifications)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // Reads every notification for every company, with no filter; use
                // GetRowsByFKCompany for one company.
                blnReturn = objNotifications.SelectRows(ref rdtNotifications);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Gets a all the rows from the Notifications table.  A List type collection is returned.
        /// </summary>
        /// <param name="rlsNotifications">A list of Notificationss (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool GetNotificationsRows(ref List<IXVENOR.Lists.Table.Notifications> rlsNotifications)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // List form of the unfiltered read of all notification rows.
                blnReturn = objNotifications.SelectRows(ref rlsNotifications);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Deletes a row from the Notifications table.
        /// </summary>
        /// <param name="vintPK">An integer representing the PK value of the row that 
        /// is to be deleted from the Notifications table.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool DeleteNotificationsRow(int vintPK)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // The delete goes ahead with no validation step, unlike insert and update.
                blnReturn = objNotifications.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Deletes all rows from the Notifications table.
        /// </summary>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool DeleteNotificationsRows()
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                // Removes every notification row for all companies, since no key or company value
                // goes to the data layer.
                blnReturn = objNotifications.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Inserts a record into the Notifications table.
        /// Validation is performed in the clsNotificationsValidate class:
        ///     a) before the insert is attempted.
        /// If validation fails, the row is not inserted.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool InsertRow(dstNotifications.tblNotificationsRow vdrNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the insert
                if (objNotificationsValidate.ValidateNotifications(vdrNotifications, ref rlsBLLMessage))
                {
                    // Runs only when validation passes. On success the new key is written back
                    // through rintPKRowJustInserted.
                    blnReturn = objNotifications.InsertRow(vdrNotifications, ref rintPKRowJustInserted);
                }
                else
                {
                    // Validation failed, so no insert is tried; the reasons are in rlsBLLMessage
                    // for the caller to show.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Inserts a record into the Notifications table.  A List type parameter is used.
        /// Validation is performed in the clsNotificationsValidate class:
        ///     a) before the insert is attempted.
        /// If validation fails, the row is not inserted.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool InsertRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the insert
                if (objNotificationsValidate.ValidateNotifications(vobjNotifications, ref rlsBLLMessage))
                {
                    // Runs only after the list object passes validation; the new key comes back by
                    // reference.
                    blnReturn = objNotifications.InsertRow(vobjNotifications, ref rintPKRowJustInserted);
                }
                else
                {
                    // Invalid data: nothing is written, and the messages are left in
                    // rlsBLLMessage.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Inserts a record into the Notifications table.
        /// This method is for use when control of the sql Connection and
        /// Transaction objects (for when more than one table insert/update/delete is
        /// involved in an operation).
        /// Validation is performed in the clsNotificationsValidate class:
        ///     a) before the insert is attempted.
        /// If validation fails, the row is not inserted.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool InsertRow(dstNotifications.tblNotificationsRow vdrNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the insert
                if (objNotificationsValidate.ValidateNotifications(vdrNotifications, ref rlsBLLMessage))
                {
                    // The insert uses the caller's open connection and transaction, so it commits
                    // or rolls back with the rest of the caller's work.
                    blnReturn = objNotifications.InsertRow(vdrNotifications, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failed before any database work, so the shared transaction is
                    // unchanged. The caller still decides whether to roll it back.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Inserts a record into the Notifications table.
        /// This method is for use when control of the sql Connection and
        /// Transaction objects (for when more than one table insert/update/delete is
        /// involved in an operation).
        /// A List type is used for the method parameter.
        /// Validation is performed in the clsNotificationsValidate class:
        ///     a) before the insert is attempted.
        /// If validation fails, the row is not inserted.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool InsertRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the insert
                if (objNotificationsValidate.ValidateNotifications(vobjNotifications, ref rlsBLLMessage))
                {
                    // Joins the caller's transaction. This method never commits or closes the
                    // connection.
                    blnReturn = objNotifications.InsertRow(vobjNotifications, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // No write took place, so the caller's transaction holds nothing from this
                    // call.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Updates a record on the Notifications table.
        /// Validation is performed in the clsNotificationsValidate class
        ///     a) before the update is attempted.
        /// If validation fails, the row is not updated.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool UpdateRow(dstNotifications.tblNotificationsRow vdrNotifications, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the update
                if (objNotificationsValidate.ValidateNotifications(vdrNotifications, ref rlsBLLMessage))
                {
                    // Validated before writing. The row's own primary key decides which record is
                    // updated.
                    blnReturn = objNotifications.UpdateRow(vdrNotifications);
                }
                else
                {
                    // Validation failed, so the stored record keeps its previous values.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Updates a record on the Notifications table.  A List type of BLLNotifications is 
        /// used for the method parameter.
        /// Validation is performed in the clsNotificationsValidate class
        ///     a) before the update is attempted.
        /// If validation fails, the row is not updated.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the update
                if (objNotificationsValidate.ValidateNotifications(vobjNotifications, ref rlsBLLMessage))
                {
                    // Runs only for a list object that passed validation.
                    blnReturn = objNotifications.UpdateRow(vobjNotifications);
                }
                else
                {
                    // Nothing is updated when validation fails; see rlsBLLMessage for the reasons.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Updates a record on the Notifications table.
        /// This method is for use when control of the sql Connection and
        /// Transaction objects (for when more than one table insert/update/delete is
        /// involved in an operation).
        /// Validation is performed in the clsNotificationsValidate class
        ///     a) before the update is attempted.
        /// If validation fails, the row is not updated.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool UpdateRow(dstNotifications.tblNotificationsRow vdrNotifications, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the update
                if (objNotificationsValidate.ValidateNotifications(vdrNotifications, ref rlsBLLMessage))
                {
                    // The update runs inside the caller's transaction and becomes lasting only
                    // when the caller commits.
                    blnReturn = objNotifications.UpdateRow(vdrNotifications, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failed, so the caller's transaction holds no update from this
                    // call.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Updates a record on the Notifications table.  A List type of BLLNotifications is 
        /// used for the method parameter.
        /// This method is for use when control of the sql Connection and
        /// Transaction objects (for when more than one table insert/update/delete is
        /// involved in an operation).
        /// Validation is performed in the clsNotificationsValidate class
        ///     a) before the update is attempted.
        /// If validation fails, the row is not updated.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool UpdateRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;

            //instantiate the Data Access Layer class
            clsDALNotifications objNotifications = new clsDALNotifications();

            //instantiate the Notifications Validate class to assist in
            //the validation of teh data in the DAL row.
            clsNotificationsValidate objNotificationsValidate = new clsNotificationsValidate();

            try
            {
                //validate the row before the update
                if (objNotificationsValidate.ValidateNotifications(vobjNotifications, ref rlsBLLMessage))
                {
                    // Uses the shared connection and transaction; commit and rollback stay with
                    // the caller.
                    blnReturn = objNotifications.UpdateRow(vobjNotifications, ref rcnn, ref rtrn);
                }
                else
                {
                    // No update was sent, so the transaction is untouched by this call.
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// This method is used when not sure if you want to update or insert.
        /// 
        /// This method checks for the presence of a value in the PKNotifications column.
        /// 
        /// IF the column has a value it invokes Update otherwise Insert.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool SaveRow(dstNotifications.tblNotificationsRow vdrNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // A primary key above zero means the row already exists, so it is updated; zero or
                // any negative value sends it down the insert path. The update path never writes
                // rintPKRowJustInserted, so its value is unchanged.
                if (vdrNotifications.lngPKNotifications > 0)
                {
                    // Validation errors from the update come back in the same message list as they
                    // would from an insert.
                    blnReturn = this.UpdateRow(vdrNotifications, ref rlsBLLMessage);
                }
                else
                {
                    // On success the key given to the new row is returned through
                    // rintPKRowJustInserted.
                    blnReturn = this.InsertRow(vdrNotifications, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// This method is used when not sure if you want to update or insert.
        /// This method checks for the presence of a value in the PKNotifications column.
        /// IF the column has a value it invokes Update otherwise Insert.
        /// A List type is used for the method parameter.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool SaveRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // Same rule as the datarow overload: a positive lngPKNotifications means update,
                // and zero or less means insert. Only the insert branch writes
                // rintPKRowJustInserted.
                if (vobjNotifications.lngPKNotifications > 0)
                {
                    blnReturn = this.UpdateRow(vobjNotifications, ref rlsBLLMessage);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjNotifications, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// This method is used when not sure if you want to update or insert.
        /// This method is for use when control of the sql Connection and
        /// Transaction objects (for when more than one table insert/update/delete is
        /// involved in an operation).
        /// 
        /// This method checks for the presence of a value in the PKNotifications column.
        /// IF the column has a value it invokes Update otherwise Insert.
        /// </summary>
        /// <param name="vdrNotifications">A datarow of type dstNotifications.tblNotificationsRow.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool SaveRow(dstNotifications.tblNotificationsRow vdrNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                // The connection and transaction go to whichever branch runs, so the update or
                // insert joins the caller's transaction. Nothing here commits, rolls back or
                // closes them; that is left to the caller.
                if (vdrNotifications.lngPKNotifications > 0)
                {
                    blnReturn = this.UpdateRow(vdrNotifications, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vdrNotifications, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// This method is used when not sure if you want to update or insert.
        /// 
        /// This method checks for the presence of a value in the PKNotifications column.
        /// IF the column has a value it invokes Update otherwise Insert.
        /// 
        /// A List type is used for the method parameter.
        /// </summary>
        /// <param name="vobjNotifications">An object of type Tables.Notifications.</param>
        /// <param name="rintPKRowJustInserted">An integer that is passed by reference to contain 
        /// the PK of the row just inserted.</param>
        /// <param name="rlsBLLMessage">A List of BLLMessage objects (a generic collection type). 
        /// The List is returned using the magic of pass by reference.</param>
        /// <param name="rcnn">An active sql connection.</param>
        /// <param name="rtrn">An active sql transaction.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool SaveRow(IXVENOR.Lists.Table.Notifications vobjNotifications, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnReturn = true;
            try
            {
                // Positive key means update, otherwise insert, both inside the caller's
                // transaction. Commit, rollback and closing stay with the caller, because this
                // method never touches them beyond passing them on.
                if (vobjNotifications.lngPKNotifications > 0)
                {
                    blnReturn = this.UpdateRow(vobjNotifications, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnReturn = this.InsertRow(vobjNotifications, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }

            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }




        //====================================================================================================
        /// <summary>
        /// Gets all rows from the Notifications table for the given company FK value.
        /// Populates a Dataset object (passed by ref).
        /// </summary>
        /// <param name="vintFK">The company FK value.</param>
        /// <param name="rdtNotifications">A referenced datatable of Notifications rows.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool GetRowsByFKCompany(int vintFK, ref dstNotifications.tblNotificationsDataTable rdtNotifications)
        {
            bool blnReturn = true;

            //instantiate the DAL class ready to use.
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                //select the rows
                blnReturn = objNotifications.SelectByFKCompany(vintFK, ref rdtNotifications);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }


        //====================================================================================================
        /// <summary>
        /// Delete all rows from the Notifications table for the given company FK value.
        /// </summary>
        /// <param name="vintFK">The company FK value.</param>
        /// <returns>True or False to indicate success or otherwise.</returns>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnReturn = true;

            //instantiate the DAL class ready to use.
            clsDALNotifications objNotifications = new clsDALNotifications();

            try
            {
                //delete the rows
                blnReturn = objNotifications.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException e_SqlException)
            {
                blnReturn = false;
                //pass the exception along
                throw e_SqlException;
            }
            catch (System.Exception e_Exception)
            {
                blnReturn = false;
                //pass the exception along
                throw e_Exception;
            }

            return blnReturn;
        }

        #endregion

    }
}
