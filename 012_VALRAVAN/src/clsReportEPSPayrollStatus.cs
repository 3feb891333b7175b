using System;
using System.Collections.Generic;
using System.Linq;
//Custom Using statements
using System.Data.SqlClient;
using GalneRen.Generic;
using GalneRen.Generic.Constants;
using IXVENOR.Datasets.Standard.dstReportEPSPayrollStatusTableAdapters;
using IXVENOR.Datasets.Standard;
using IXVENOR;

namespace VALRAVAN
{
    /// <summary>
    /// This the BLL Class for ReportEPSPayrollStatus table
    /// </summary>
    public class clsReportEPSPayrollStatus
    {
        /// <summary>
        /// This function sets column defaults
        /// </summary>
        public bool SetRowDefaults(ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow rdrReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;

            // Every column is assigned here, so a new row never reaches validation or the data
            // layer with an unset column. Reading an unset (null) column on a typed dataset row
            // throws. Callers should call this before filling in real values.
            try
            {
                //Set Default values
                rdrReportEPSPayrollStatus.lngFKCompany = 0;
		// Zero is only an initial value for the foreign keys and the month. The caller is expected
		// to overwrite them before the row is saved.
		rdrReportEPSPayrollStatus.lngFKUser = 0;
		// Text columns start as empty strings rather than null, so string reads on the typed row
		// do not throw.
		rdrReportEPSPayrollStatus.strCompanyName = "";
		rdrReportEPSPayrollStatus.strClientNumber = "";
		rdrReportEPSPayrollStatus.strSection = "";
		rdrReportEPSPayrollStatus.strEPSStatus = "";
		rdrReportEPSPayrollStatus.lngMonth = 0;
		// All year-to-date recovery and compensation totals start at zero, so a new row adds
		// nothing to any total until real figures are set.
		rdrReportEPSPayrollStatus.dblSSPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblSMPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblSMPCompYTD = 0;
		rdrReportEPSPayrollStatus.dblOSPPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblOSPPCompYTD = 0;
		rdrReportEPSPayrollStatus.dblASPPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblASPPCompYTD = 0;
		rdrReportEPSPayrollStatus.dblSAPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblSAPCompYTD = 0;
		rdrReportEPSPayrollStatus.dblCISDeductionsYTD = 0;
		rdrReportEPSPayrollStatus.dblNICHolidayYTD = 0;
		rdrReportEPSPayrollStatus.strRTIStatus = "";
		rdrReportEPSPayrollStatus.strRTISubmissionType = "";
		// The date takes the shared default from clsDefaultColumnValues rather than a literal.
		// Code that checks whether this date was ever set must compare against that same constant.
		rdrReportEPSPayrollStatus.dtmEPSInactivityDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
		rdrReportEPSPayrollStatus.dblSHPPRecoveryYTD = 0;
		rdrReportEPSPayrollStatus.dblSHPPCompYTD = 0;
		// This key links the row to its previous-year row. It starts at zero like the other keys,
		// and GetRowsByFKReportEPSPayrollStatusPreviousYear and
		// DeleteRowsByFKReportEPSPayrollStatusPreviousYear filter on it.
		rdrReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear = 0;
                
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

        
        /// <summary>
        /// This function returns a row by ReportEPSPayrollStatus table primary key
        /// </summary>
        public bool GetReportEPSPayrollStatusRow(int vintPK, 
                                       ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // A new data-layer object is created per call, so this class holds no state between
            // calls and each call is independent.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            // Exceptions are rethrown rather than swallowed. A false return therefore comes only
            // from the data layer reporting failure, never from an error.
            try
            {
                // Select row on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectRow(vintPK, ref rdtReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

        /// <summary>
        /// This function returns a row by ReportEPSPayrollStatus table primary key
        /// </summary>
        public bool GetReportEPSPayrollStatusRow(int vintPK,
                                       ref List<IXVENOR.Lists.Table.ReportEPSPayrollStatus> rlsReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-based twin of the DataTable overload above. Both take the same
            // primary key and differ only in the shape of the result.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            // The result list is passed by ref, so the data layer may replace the caller's list
            // instead of adding to it.
            try
            {
                // Select row on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectRow(vintPK, ref rlsReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

        /// <summary>
        /// This function returns all rows from the ReportEPSPayrollStatus table
        /// </summary>
        public bool GetReportEPSPayrollStatusRows(ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This reads the whole table with no filter, so the cost grows with every company and
            // month stored.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            // The caller's DataTable is passed by ref and filled by the data layer. Whether
            // existing rows are kept or cleared depends on the data layer.
            try
            {
                // Select all rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectRows(ref rdtReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

        /// <summary>
        /// This function returns all rows from the ReportEPSPayrollStatus table
        /// </summary>
        public bool GetReportEPSPayrollStatusRows(ref List<IXVENOR.Lists.Table.ReportEPSPayrollStatus> rlsReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-based twin of the DataTable read above and returns the same
            // unfiltered set of rows.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            try
            {
                // Select all rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectRows(ref rlsReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

        /// <summary>
        /// This function deletes a ReportEPSPayrollStatus table row by table primary key
        /// </summary>
        public bool DeleteReportEPSPayrollStatusRow(int vintPK)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // The delete runs on its own, outside any caller transaction. There is no overload
            // here that takes a connection and transaction for deletes.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            // The result reflects only what the data layer returns for the key. Whether a key that
            // matches no row counts as success depends on the data layer.
            try
            {
                // Delete a table row on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.DeleteRow(vintPK);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
        
        /// <summary>
        /// This function deletes all rows from the ReportEPSPayrollStatus table
        /// </summary>
        public bool DeleteReportEPSPayrollStatusRows()
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This removes every row in the table, not just one company's rows. Use
            // DeleteRowsByFKCompany for a single company.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();

            // No validation or confirmation happens at this level. The call goes straight to the
            // data layer.
            try
            {
                // Delete all rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.DeleteRows();

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
        /// <summary>
        /// This function inserts a row into the ReportEPSPayrollStatus table
        /// </summary>
        public bool InsertRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted, 
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // The validator runs before any database work. A row that fails validation never
            // reaches the data layer.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            // Validation messages are added to the caller's rlsBLLMessage list. The caller should
            // read that list whenever this returns false.
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // rintPKRowJustInserted is set only when validation passes and the insert runs. On
            // validation failure it keeps whatever value the caller passed in.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vdrReportEPSPayrollStatus, 
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.InsertRow(vdrReportEPSPayrollStatus, 
                                                             ref rintPKRowJustInserted);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
     /// <summary>
        /// this function inserts a row into the ReportEPSPayrollStatus table 
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-object twin of the DataRow insert above, with the same order:
            // validate first, then insert.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // A false result can mean either failed validation (messages in rlsBLLMessage) or a
            // data-layer failure. Check the message list to tell them apart.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vobjReportEPSPayrollStatus,
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.InsertRow(vobjReportEPSPayrollStatus,
                                                             ref rintPKRowJustInserted);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
     
    /// <summary>
        /// This function inserts a row into the ReportEPSPayrollStatus table inside an existing database transaction
        /// </summary>
        public bool InsertRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // The caller owns rcnn and rtrn. This method neither opens, commits, rolls back nor
            // closes them. It only passes them to the data layer so the insert joins the caller's
            // transaction.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            // Validation runs before the transaction is touched. A failed validation adds no work
            // to the transaction, but the caller still decides whether to commit or roll back.
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // If the data layer throws, the exception is rethrown with the transaction still open.
            // Rolling back is left to the caller.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vdrReportEPSPayrollStatus, 
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.InsertRow(vdrReportEPSPayrollStatus, 
                                                             ref rintPKRowJustInserted, 
                                                             ref rcnn, 
                                                             ref rtrn);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
       
    /// <summary>
        /// This function inserts a row into the ReportEPSPayrollStatus table inside an existing database transaction
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-object twin of the transactional DataRow insert. The caller must
            // supply an open connection and a transaction started on that same connection.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // Same ordering rule: validate, then insert inside the caller's transaction. Nothing
            // is committed here.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vobjReportEPSPayrollStatus,
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.InsertRow(vobjReportEPSPayrollStatus,
                                                             ref rintPKRowJustInserted,
                                                             ref rcnn,
                                                             ref rtrn);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

    /// <summary>
        /// This function updates a row into the ReportEPSPayrollStatus table
        /// </summary>
        public bool UpdateRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, 
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // An update is validated with the same validator as an insert, so a row must meet the
            // insert rules to be updated.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // The update is keyed on the row's own primary key inside the data layer. No key is
            // passed separately here.
            try
            {
                 // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vdrReportEPSPayrollStatus, 
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.UpdateRow(vdrReportEPSPayrollStatus);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
     /// <summary>
        /// this function updates a row into the ReportEPSPayrollStatus Table
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-object twin of the DataRow update above.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();
            // A failed validation leaves the stored row unchanged and returns false, with reasons
            // in rlsBLLMessage.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vobjReportEPSPayrollStatus,
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.UpdateRow(vobjReportEPSPayrollStatus);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 /// <summary>
        /// This function updates a row into the ReportEPSPayrollStatus table inside an existing database transaction
        /// </summary>
        public bool UpdateRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, 
                              ref List<clsBLLMessage> rlsBLLMessage, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // The transactional update follows the same ownership rule as the transactional
            // insert. The caller commits or rolls back.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();

            // Exceptions from the data layer are rethrown with the transaction still open, so the
            // caller's handler must roll it back.
            try
            {
                 // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vdrReportEPSPayrollStatus, 
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {

                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.UpdateRow(vdrReportEPSPayrollStatus, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
    /// <summary>
        /// This function updates a row into the ReportEPSPayrollStatus table inside an existing database transaction
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // This is the list-object twin of the transactional DataRow update.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            clsReportEPSPayrollStatusValidate objReportEPSPayrollStatusValidate = new clsReportEPSPayrollStatusValidate();

            // Validation happens before the transaction is used. Only rows that pass reach the
            // database.
            try
            {
                // Validate row
                blnSuccessful = objReportEPSPayrollStatusValidate.ValidateReportEPSPayrollStatus(vobjReportEPSPayrollStatus,
                                                                                    ref rlsBLLMessage);

                // If blnSuccessful true continue 
                if (blnSuccessful)
                {

                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = objReportEPSPayrollStatus.UpdateRow(vobjReportEPSPayrollStatus, ref rcnn, ref rtrn);
                }
                else
                {
                    // Validation failed, set failure condition
                    blnSuccessful = false;
                }

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

     /// <summary>
        /// This function saves a row into the ReportEPSPayrollStatus table
        /// </summary>
        public bool SaveRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, 
                              ref int rintPKRowJustInserted, 
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;
            
            // A primary key greater than zero means the row already exists and is updated. Zero or
            // a negative key means insert. Rows from SetRowDefaults do not set this key, so they
            // take the insert path once the data layer supplies their key value.
            try
            {
                // check is PK exist or not
                if (vdrReportEPSPayrollStatus.lngPKReportEPSPayrollStatus > 0)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = this.UpdateRow(vdrReportEPSPayrollStatus, 
                                                   ref rlsBLLMessage);
                }
                else
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = this.InsertRow(vdrReportEPSPayrollStatus,
                                                   ref rintPKRowJustInserted,
                                                   ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
     /// <summary>
        /// this function saves a row into the ReportEPSPayrollStatus Table
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Initialise variables
            bool blnSuccessful = true;

            // The same rule applies: key above zero updates, any other value inserts. On the
            // update path rintPKRowJustInserted is never assigned, so it keeps the caller's value.
            try
            {
                // check is PK exist or not
                if (vobjReportEPSPayrollStatus.lngPKReportEPSPayrollStatus > 0)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = this.UpdateRow(vobjReportEPSPayrollStatus,
                                                   ref rlsBLLMessage);
                }
                else
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = this.InsertRow(vobjReportEPSPayrollStatus,
                                                   ref rintPKRowJustInserted,
                                                   ref rlsBLLMessage);
                }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

    /// <summary>
        /// This function saves a row into the ReportEPSPayrollStatus table
        /// </summary>
        public bool SaveRow(dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, 
                              ref int rintPKRowJustInserted, 
                              ref List<clsBLLMessage> rlsBLLMessage, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;
            
            // This is the transactional save. It picks update or insert by key exactly as the
            // non-transactional save does and passes the caller's connection and transaction
            // through unchanged.
            try
            {
                 // check is PK exist or not
                if (vdrReportEPSPayrollStatus.lngPKReportEPSPayrollStatus > 0)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = this.UpdateRow(vdrReportEPSPayrollStatus, 
                                                   ref rlsBLLMessage,
                                                   ref rcnn, 
                                                   ref rtrn);
                }
                else
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = this.InsertRow(vdrReportEPSPayrollStatus,
                                                   ref rintPKRowJustInserted,
                                                   ref rlsBLLMessage, 
                                                   ref rcnn, 
                                                   ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
       
    /// <summary>
        /// This function saves a row into the ReportEPSPayrollStatus table
        /// </summary>
        public bool SaveRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus,
                              ref int rintPKRowJustInserted,
                              ref List<clsBLLMessage> rlsBLLMessage,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn)
        {
            // Initialise variables
            bool blnSuccessful = true;

            // This is the list-object transactional save. A key of zero or less inserts and sets
            // rintPKRowJustInserted. A positive key updates, and the out key is left as passed.
            try
            {
                // check is PK exist or not
                if (vobjReportEPSPayrollStatus.lngPKReportEPSPayrollStatus > 0)
                {
                    // Update row on ReportEPSPayrollStatus table
                    blnSuccessful = this.UpdateRow(vobjReportEPSPayrollStatus,
                                                   ref rlsBLLMessage,
                                                   ref rcnn,
                                                   ref rtrn);
                }
                else
                {
                    // Insert a row into the ReportEPSPayrollStatus table
                    blnSuccessful = this.InsertRow(vobjReportEPSPayrollStatus,
                                                   ref rintPKRowJustInserted,
                                                   ref rlsBLLMessage,
                                                   ref rcnn,
                                                   ref rtrn);
                }
            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }

    
        /// <summary>
        /// This function gets rows from the ReportEPSPayrollStatus table filtered by the FKCompany column
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, 
                                    ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Returns every row whose company key equals vintFK. Passing zero matches rows whose
            // company key is still the default from SetRowDefaults.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            try
            {
                // Select rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectByFKCompany(vintFK, ref rdtReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 
 
        /// <summary>
        /// This function gets rows from the ReportEPSPayrollStatus table filtered by the FKUser column
        /// </summary>
        public bool GetRowsByFKUser(int vintFK, 
                                    ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Filters on the user key in the same way. Zero matches rows left at the default user
            // key.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            try
            {
                // Select rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectByFKUser(vintFK, ref rdtReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 
 
        /// <summary>
        /// This function gets rows from the ReportEPSPayrollStatus table filtered by the FKReportEPSPayrollStatusPreviousYear column
        /// </summary>
        public bool GetRowsByFKReportEPSPayrollStatusPreviousYear(int vintFK, 
                                    ref dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Filters on the previous-year link. Zero matches rows with no previous-year key set
            // beyond the default.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            try
            {
                // Select rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.SelectByFKReportEPSPayrollStatusPreviousYear(vintFK, ref rdtReportEPSPayrollStatus);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 
        /// <summary>
        /// This function deletes rows the ReportEPSPayrollStatus table filtered by the FKCompany column
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Removes every row for the company, across all months, outside any transaction.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            
            try
            {
                // Delete rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.DeleteByFKCompany(vintFK);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 
        /// <summary>
        /// This function deletes rows the ReportEPSPayrollStatus table filtered by the FKUser column
        /// </summary>
        public bool DeleteRowsByFKUser(int vintFK)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Removes every row for the user, outside any transaction.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            
            try
            {
                // Delete rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.DeleteByFKUser(vintFK);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
 
        /// <summary>
        /// This function deletes rows the ReportEPSPayrollStatus table filtered by the FKReportEPSPayrollStatusPreviousYear column
        /// </summary>
        public bool DeleteRowsByFKReportEPSPayrollStatusPreviousYear(int vintFK)
        {
            // Initialise variables
            bool blnSuccessful = true;
            // Removes every row linked to the given previous-year row. Zero would match every row
            // still holding the default link.
            clsDALReportEPSPayrollStatus objReportEPSPayrollStatus = new clsDALReportEPSPayrollStatus();
            
            try
            {
                // Delete rows on ReportEPSPayrollStatus table
                blnSuccessful = objReportEPSPayrollStatus.DeleteByFKReportEPSPayrollStatusPreviousYear(vintFK);

            }
            catch (System.Data.SqlClient.SqlException SQLexc)
            {
                // SQL Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw SQLexc;
            }
            catch (System.Exception exc)
            {
                // Exception encountered
                blnSuccessful = false;
                // Throw exception to higher level
                throw exc;
            }
            // Return success of the transactions
            return blnSuccessful;
        }
    } //End of Class clsReportEPSPayrollStatus
} //End of namespace VALRAVAN
