#region Using Directives
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using GalneRen.Generic;
using GalneRen.Generic.Constants;
#endregion

namespace VALRAVAN
{
    /// <summary>
    /// This class is the business layer class for the tblEmployeeSMP.
    /// It contains all of the business logic and validation when dealing with the specific table.
    /// </summary>
    /// <DateCreated>14/03/2014 12:18:47</DateCreated>
    public class clsEmployeeSMP
    {
        #region Methods
        /// <summary>
        /// This method defines the table row defaults when calling the construct method.
        /// </summary>
        /// <param name="rdrEmployeeSMP">tblEmployeeSMPRow passed by reference</param>
        /// <returns>true / false depending on whether the row default are set successfully</returns>
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool SetRowDefaults(ref dstEmployeeSMP.tblEmployeeSMPRow rdrEmployeeSMP)
        {
            // Every field below is overwritten, whatever the row held before. lngPKEmployeeSMP is
            // not among them, so the row's key keeps whatever value it already had. SaveRow later
            // relies on that key to choose between insert and update.
            bool blnReturn = true;

            try
            {
                // Zero is written into both foreign key fields of a new row, here and in
                // lngFKEmployeeSMPPreviousYear. The caller must set real values before saving if
                // the row has to reference an employee.
                rdrEmployeeSMP.lngFKEmployee = 0;
                // All date columns share one default value from clsDefaultColumnValues. Code that
                // tests whether a date has been entered should compare against that constant
                // rather than DateTime.MinValue.
                rdrEmployeeSMP.dtmExpectedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrEmployeeSMP.dtmActualDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrEmployeeSMP.blnStillBirth = false;
                rdrEmployeeSMP.dtmPRIstart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrEmployeeSMP.dtmNotifiedLeaveStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrEmployeeSMP.dtmSMPStop = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                // The money and earnings fields start at 0.00, and the count fields start at 0.
                rdrEmployeeSMP.dblMAPaid = 0.00;
                rdrEmployeeSMP.lngBasicAdjustment = 0;
                rdrEmployeeSMP.dblAverageWeeklyEarnings = 0.00;
                rdrEmployeeSMP.blnMATB1Provided = false;
                rdrEmployeeSMP.dblLEL = 0.00;
                rdrEmployeeSMP.lngLatestWeekNo = 0;
                rdrEmployeeSMP.dtmNotifiedLeaveEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrEmployeeSMP.lngFKEmployeeSMPPreviousYear = 0;
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            // The result is true whenever no exception occurs. The false assignments in the catch
            // blocks are followed by a rethrow, so a caller never receives false from this method.
            return blnReturn;
        }

        /// <summary>
        /// This method will return one row from the tblEmployeeSMP by using a DataSet.
        /// </summary>
        /// <param name="vintPK">int: the row to find</param>
        /// <param name="rdtEmployeeSMP">tblEmployeeSMPDataTable passed by reference</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetEmployeeSMPRow(int vintPK, ref dstEmployeeSMP.tblEmployeeSMPDataTable rdtEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            // A new data-access object is created for each call, so no state is shared between
            // calls through this class.
            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // The return value comes straight from the data layer. Exceptions propagate to the
                // caller instead of being turned into false.
                blnReturn = DALEmployeeSMP.SelectRow(vintPK, ref rdtEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will return one row from the tblEmployeeSMP by using a strongly typed list.
        /// </summary>
        /// <param name="vintPK">int: the row to find</param>
        /// <param name="rlsEmployeeSMP">List of type EmployeeSMP passed by reference</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetEmployeeSMPRow(int vintPK, ref List<EmployeeSMP> rlsEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This list overload returns the same row as the DataSet version, filled into the
                // caller's list by reference.
                blnReturn = DALEmployeeSMP.SelectRow(vintPK, ref rlsEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will return all rows from the tblEmployeeSMP by using a DataSet.
        /// </summary>
        /// <param name="rdtEmployeeSMP">tblEmployeeSMPDataTable passed by reference containing all rows in the tblEmployeeSMP.</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetEmployeeSMPRows(ref dstEmployeeSMP.tblEmployeeSMPDataTable rdtEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This fills the table with every row in tblEmployeeSMP without any filter, so the
                // result grows with the whole table.
                blnReturn = DALEmployeeSMP.SelectRows(ref rdtEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will return all rows from the tblEmployeeSMP by using a strongly typed list.
        /// </summary>
        /// <param name="rlsEmployeeSMP">List of type EmployeeSMP passed by reference</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetEmployeeSMPRows(ref List<EmployeeSMP> rlsEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This loads every row into the caller's list, with no filter or paging.
                blnReturn = DALEmployeeSMP.SelectRows(ref rlsEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will delete one row from the tblEmployeeSMP.
        /// </summary>
        /// <param name="vintPK">int: the row to delete</param>
        /// <returns>true/false depending on the success of the deletion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool DeleteEmployeeSMPRow(int vintPK)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // The row is removed by primary key alone. No validation or dependency check is
                // done at this layer first.
                blnReturn = DALEmployeeSMP.DeleteRow(vintPK);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will delete all rows from the tblEmployeeSMP.
        /// </summary>
        /// <returns>true/false depending on the success of the deletion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool DeleteEmployeeSMPRows()
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This removes every row in tblEmployeeSMP with no filter, and it is not part of a
                // caller's transaction.
                blnReturn = DALEmployeeSMP.DeleteRows();
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data and then attempt to insert the passed in table row.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the insertion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool InsertRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            // A new validator is created per call and fills rlsBLLMessage by reference. Callers
            // read that list after a false return to learn why the row was rejected.
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vdrEmployeeSMP, ref rlsBLLMessage))
                {
                    // The data layer is reached only after validation passes. When validation
                    // fails, the row is not sent and rintPKRowJustInserted is left as the caller
                    // passed it.
                    blnReturn = DALEmployeeSMP.InsertRow(vdrEmployeeSMP, ref rintPKRowJustInserted);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data and then attempt to insert the passed in strongly typed list.
        /// </summary>
        /// <param name="vobjEmployeeSMP">EmployeeSMP: the row to insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the insertion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool InsertRow(EmployeeSMP vobjEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vobjEmployeeSMP, ref rlsBLLMessage))
                {
                    // Validation and insert run in this order so that a rejected object never
                    // reaches the database. On success the new key is written back through
                    // rintPKRowJustInserted.
                    blnReturn = DALEmployeeSMP.InsertRow(vobjEmployeeSMP, ref rintPKRowJustInserted);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data and then attempt to insert the passed in table row.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the insertion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool InsertRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vdrEmployeeSMP, ref rlsBLLMessage))
                {
                    // The insert runs on the supplied connection and transaction rather than a
                    // connection opened by the data layer. The caller must have both open and
                    // started before calling.
                    blnReturn = DALEmployeeSMP.InsertRow(vdrEmployeeSMP, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data and then attempt to insert the passed in strongly typed list.
        /// </summary>
        /// <param name="vobjEmployeeSMP">EmployeeSMP: the row to insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the insertion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool InsertRow(EmployeeSMP vobjEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vobjEmployeeSMP, ref rlsBLLMessage))
                {
                    // This behaves like the DataSet transactional insert. Validation runs first,
                    // and only a valid object is written on the caller's transaction.
                    blnReturn = DALEmployeeSMP.InsertRow(vobjEmployeeSMP, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data row and then attempt to update it.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to update</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the update</returns>
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool UpdateRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vdrEmployeeSMP, ref rlsBLLMessage))
                {
                    // The update is issued only for a row that passed validation. A false return
                    // can mean either a validation failure, with messages in rlsBLLMessage, or a
                    // false result from the data layer.
                    blnReturn = DALEmployeeSMP.UpdateRow(vdrEmployeeSMP);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data from a strongly typed list and then attempt to update it.
        /// </summary>
        /// <param name="vobjEmployeeSMP">EmployeeSMP: the row to update</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the update</returns>  
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool UpdateRow(EmployeeSMP vobjEmployeeSMP, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vobjEmployeeSMP, ref rlsBLLMessage))
                {
                    // The object is validated before the update is sent. When validation fails,
                    // nothing is written and the messages list explains why.
                    blnReturn = DALEmployeeSMP.UpdateRow(vobjEmployeeSMP);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data from a DataSet row and then attempt to update it.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to update</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the update</returns>
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool UpdateRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vdrEmployeeSMP, ref rlsBLLMessage))
                {
                    // The update takes part in the caller's transaction, so its effect is only
                    // permanent once the caller commits.
                    blnReturn = DALEmployeeSMP.UpdateRow(vdrEmployeeSMP, ref rcnn, ref rtrn);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will validate the data from a strongly typed list and then attempt to update it.
        /// </summary>
        /// <param name="vobjEmployeeSMP">EmployeeSMP: the row to update</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the update</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool UpdateRow(EmployeeSMP vobjEmployeeSMP, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();
            clsEmployeeSMPValidate VEmployeeSMP = new clsEmployeeSMPValidate();

            try
            {
                // validate the row
                if (VEmployeeSMP.ValidateEmployeeSMP(vobjEmployeeSMP, ref rlsBLLMessage))
                {
                    // The object is validated first, then updated on the supplied connection and
                    // transaction. A false result leaves the transaction open for the caller to
                    // handle.
                    blnReturn = DALEmployeeSMP.UpdateRow(vobjEmployeeSMP, ref rcnn, ref rtrn);
                }
                else
                {
                    // return as failure if the row fails validation
                    blnReturn = false;
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will determine if the passed in row is a new row or not
        /// and then call the relevant update or insert row method.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to update or insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted IF an insert has been performed</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the update or insert</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool SaveRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            try
            {
                // The primary key decides the path. Any value above zero is treated as an existing
                // row and updated. Zero or a negative value is treated as new and inserted.
                // Whatever key a fresh row carries therefore controls which path it takes.
                if (vdrEmployeeSMP.lngPKEmployeeSMP > 0)
                {
                    blnReturn = UpdateRow(vdrEmployeeSMP, ref rlsBLLMessage);
                }
                else
                {
                    // rintPKRowJustInserted is passed only on this branch. After an update it
                    // keeps whatever value the caller supplied, so callers must not read it as the
                    // saved row's key unless an insert happened.
                    blnReturn = InsertRow(vdrEmployeeSMP, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will determine if the strongly typed row is a new row or not
        /// and then call the relevant update or insert row method.
        /// </summary>
        /// <param name="vobjEmployeeSMP">tblEmployeeSMPRow: the strongly typed row to update or insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted IF an insert has been performed</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <returns>true/false depending on the success of the update or insert</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool SaveRow(EmployeeSMP vobjEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // always assume success.
            bool blnReturn = true;

            try
            {
                // This uses the same rule as the DataSet overload. A key above zero means update,
                // and zero or below means insert into tblEmployeeSMP.
                if (vobjEmployeeSMP.lngPKEmployeeSMP > 0)
                {
                    blnReturn = UpdateRow(vobjEmployeeSMP, ref rlsBLLMessage);
                }
                else
                {
                    // The new key comes back only through this call. When the update branch runs,
                    // the reference parameter is left untouched.
                    blnReturn = InsertRow(vobjEmployeeSMP, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will determine if the passed in row is a new row or not
        /// and then call the relevant update or insert row method.
        /// </summary>
        /// <param name="vdrEmployeeSMP">tblEmployeeSMPRow: the row to update or insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted IF an insert has been performed</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the update or insert</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool SaveRow(dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            // Any exception raised inside the caller's transaction is rethrown, leaving the
            // connection and transaction state for the caller to handle.
            try
            {
                // The connection and transaction go to whichever branch runs, so the insert or
                // update joins the caller's transaction. Committing or rolling back stays with the
                // caller.
                if (vdrEmployeeSMP.lngPKEmployeeSMP > 0)
                {
                    blnReturn = UpdateRow(vdrEmployeeSMP, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // On this insert path a validation failure returns false before any statement
                    // runs on the transaction. The caller decides whether to roll back work
                    // already done on that transaction.
                    blnReturn = InsertRow(vdrEmployeeSMP, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will determine if the strongly typed row is a new row or not
        /// and then call the relevant update or insert row method.
        /// </summary>
        /// <param name="vobjEmployeeSMP">tblEmployeeSMPRow: the strongly typed row to update or insert</param>
        /// <param name="rintPKRowJustInserted">int: passed by reference, will contain the PK inserted IF an insert has been performed</param>
        /// <param name="rlsBLLMessage">A strongly typed list of clsBLLMessage that can be read to get error information.</param>
        /// <param name="rcnn">SQLConnection that the stored procedure will use.</param>
        /// <param name="rtrn">SQLTransaction object that the stored procedure will use.</param>
        /// <returns>true/false depending on the success of the update or insert</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool SaveRow(EmployeeSMP vobjEmployeeSMP, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage,
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // always assume success.
            bool blnReturn = true;

            try
            {
                // This uses the same key rule as the other SaveRow overloads, with the caller's
                // connection and transaction passed through to the chosen branch.
                if (vobjEmployeeSMP.lngPKEmployeeSMP > 0)
                {
                    blnReturn = UpdateRow(vobjEmployeeSMP, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    // rintPKRowJustInserted is only filled when this insert succeeds inside the
                    // caller's transaction. If that transaction is later rolled back, the returned
                    // key no longer refers to a stored row.
                    blnReturn = InsertRow(vobjEmployeeSMP, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will return all rows from the tblEmployeeSMP by using a DataSet where the FK is the search criteria.
        /// </summary>
        /// <param name="vintFK">int: search criteria</param>
        /// <param name="rdtEmployeeSMP">tblEmployeeSMPDataTable passed by reference</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeSMP.tblEmployeeSMPDataTable rdtEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // Only records whose employee foreign key equals vintFK are returned.
                blnReturn = DALEmployeeSMP.SelectByFKEmployee(vintFK, ref rdtEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will return all rows from the tblEmployeeSMP by using a DataSet where the FK is the search criteria.
        /// </summary>
        /// <param name="vintFK">int: search criteria</param>
        /// <param name="rdtEmployeeSMP">tblEmployeeSMPDataTable passed by reference</param>
        /// <returns>true/false depending on the success of the retrieval</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool GetRowsByFKEmployeeSMPPreviousYear(int vintFK, ref dstEmployeeSMP.tblEmployeeSMPDataTable rdtEmployeeSMP)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // Rows are selected by lngFKEmployeeSMPPreviousYear. SetRowDefaults writes zero
                // into that field, so a vintFK of 0 matches rows that were left with the default.
                blnReturn = DALEmployeeSMP.SelectByFKEmployeeSMPPreviousYear(vintFK, ref rdtEmployeeSMP);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will delete all rows from the tblEmployeeSMP by using the FK as the search criteria.
        /// </summary>
        /// <param name="vintFK">int: search criteria</param>
        /// <returns>true/false depending on the success of the deletion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This deletes every record for the given employee key, outside any caller's
                // transaction.
                blnReturn = DALEmployeeSMP.DeleteByFKEmployee(vintFK);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method will delete all rows from the tblEmployeeSMP by using the FK as the search criteria.
        /// </summary>
        /// <param name="vintFK">int: search criteria</param>
        /// <returns>true/false depending on the success of the deletion</returns> 
        /// <DateCreated>14/03/2014 12:18:47</DateCreated>
        public bool DeleteRowsByFKEmployeeSMPPreviousYear(int vintFK)
        {
            // always assume success.
            bool blnReturn = true;

            clsDALEmployeeSMP DALEmployeeSMP = new clsDALEmployeeSMP();

            try
            {
                // This deletes every record whose previous-year key equals vintFK. Passing 0
                // targets rows that still hold the default value from SetRowDefaults.
                blnReturn = DALEmployeeSMP.DeleteByFKEmployeeSMPPreviousYear(vintFK);
            }
            catch (SqlException Ex)
            {
                // any sql exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // any exceptions will have been caught at the calling level therefore must return false.
                blnReturn = false;

                // throw underlying exception
                throw Ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// This method is used specifically for the PRP form.  Get the last day of the actual pay day agreed for a start pay day.
        /// Actual pay day for a pay day start of 12/8/13 is 17/8/13
        /// </summary>
        /// <param name="dtmPayDayStartQW">The start pay day being passed in</param>
        /// <param name="dtmPayDayEndQW">The date of the last day of the pay day end is returned in the ref value</param>
        /// <param name="strPayFrequency">Only applicable for Semi-Monthly, Monthly and BiMonthly frequencies</param>
        /// <param name="intAdjustmentPeriod">Only applicable for Semi-Monthly, Monthly and BiMonthly frequencies</param>
        public static void GetPayDayEndPRP(DateTime dtmPayDayStartQW, ref DateTime dtmPayDayEndQW, string strPayFrequency, int intAdjustmentPeriod)
        {
            // This method writes no data, so the SqlException branch below only passes through
            // what the clsDate helper may raise. Both branches rethrow, so callers see every
            // failure as an exception rather than a status.
            try
            {
                // The end date passed in by reference is both the input and the result. The
                // Saturday is taken relative to the current end date, not the start date, so the
                // caller must set dtmPayDayEndQW before calling.
                DateTime dtmCheckSaturday = clsDate.GetDateOfSpecifiedDayBeforeDate(dtmPayDayEndQW, DayOfWeek.Saturday);

                // The end date moves only when that Saturday falls on or before the start date.
                // The comparison includes equality, so a Saturday equal to the start also triggers
                // the move. Otherwise dtmPayDayEndQW comes back unchanged and intAdjustmentPeriod
                // is ignored.
                if (dtmCheckSaturday <= dtmPayDayStartQW)
                {
                    // Only the exact lower-case "w" selects the day-based adjustment. Any other
                    // value, including "W", an empty string or null, falls through to the month
                    // branch.
                    if (strPayFrequency == "w")
                    {
                        // BiWeekly
                        dtmPayDayEndQW = dtmPayDayEndQW.AddDays(intAdjustmentPeriod);
                    }
                    else
                    {
                        // Monthly
                        dtmPayDayEndQW = dtmPayDayEndQW.AddMonths(intAdjustmentPeriod);
                    }
                }
            }
            catch (SqlException Ex)
            {
                // throw underlying sql exception
                throw Ex;
            }
            catch (Exception Ex)
            {
                // throw underlying exception
                throw Ex;
            }
        }
        #endregion
	}
}
