/*
 * Business-layer wrapper over clsDALTempBatchInput for temporary batch input rows. Each method
 * creates a fresh DAL object, makes one call and returns its boolean or the data it filled through
 * a ref argument, so no state is kept between calls. Insert and update paths first pass the row to
 * clsTempBatchInputValidate and reach the DAL only when validation succeeds, and SaveRow picks
 * between them by primary key. Overloads come in pairs for typed DataSet rows and for
 * Lists.Table.TempBatchInput objects, and again with a caller-supplied SqlConnection and
 * SqlTransaction. Exceptions from the DAL or validator are rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    public class clsTempBatchInput
    {
        #region shared

        /// <summary>
        /// Asks the DAL whether the given company has rows it reports as unprocessed and returns
        /// that answer directly. The company key is passed through unchecked, so a zero or negative
        /// key goes to the DAL as it is.
        /// </summary>
        public bool UnprocessedRowsExistForCompany(int intPKCompany)
        {
            bool blnRowsSelected = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnRowsSelected = objDALTempBatchInput.SelectUnprocessedRowsExistForCompany(intPKCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) {
                // Database and other failures both propagate to the caller; this method never
                // turns an exception into a false result.
                blnRowsSelected = false;
                throw SQLExcep; }
            catch (Exception Excep) {
                blnRowsSelected = false;
                throw Excep; }
            return blnRowsSelected;
        }

        /// <summary>
        /// Takes no company key, so the DAL call carries no company filter; the result and
        /// exception handling match the company variant above.
        /// </summary>
        public bool UnprocessedRowsExist()
        {
            bool blnRowsSelected = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnRowsSelected = objDALTempBatchInput.SelectUnprocessedRowsExist();
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { blnRowsSelected = false; throw SQLExcep; }
            catch (Exception Excep) { blnRowsSelected = false; throw Excep; }
            return blnRowsSelected;
        }

        /// <summary>
        /// Asks the DAL about unprocessed employee-data rows for one company, through a separate
        /// DAL method from the general unprocessed check. Its result and any exceptions pass
        /// through the same way.
        /// </summary>
        public bool UnprocessedEmployeeDataRowsExistForCompany(int intPKCompany)
        {
            bool blnRowsSelected = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnRowsSelected = objDALTempBatchInput.SelectUnprocessedEmployeeDataRowsExistForCompany(intPKCompany);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnRowsSelected = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnRowsSelected = false;
                throw Excep;
            }
            return blnRowsSelected;
        }

        public bool GetDistinctTempBatchInputByBatchCodeAndFKCompany(ref dstxDistinctTempBatchInputByBatchCodeAndFKCompany.vwDistinctTempBatchInputByBatchCodeAndFKCompanyDataTable rdtDistinctTempBatchInputByBatchCodeAndFKCompany)
        {
            // The type test on a variable already declared with this table type can fail only when
            // the reference is null. A null table therefore returns false before any DAL object is
            // created.
            if (!(rdtDistinctTempBatchInputByBatchCodeAndFKCompany is dstxDistinctTempBatchInputByBatchCodeAndFKCompany.vwDistinctTempBatchInputByBatchCodeAndFKCompanyDataTable))
                { return false; }

            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                // The DAL fills the caller's table through the ref argument, and its boolean
                // becomes this method's result. Callers read the rows from the table afterwards,
                // not from the return value.
                blnSuccess = objDALTempBatchInput.SelectDistinctTempBatchInputByBatchCodeAndFKCompany(ref rdtDistinctTempBatchInputByBatchCodeAndFKCompany);
            }
            catch (System.Data.SqlClient.SqlException) {
                blnSuccess = false;
                throw; }
            catch (Exception ) {
                blnSuccess = false;
                throw; }
            return blnSuccess;
        }

        public bool GetDistinctTempBatchInputByBatchCode(ref dstxDistinctTempBatchInputByBatchCode.vwDistinctTempBatchInputByBatchCodeDataTable rdtDistinctTempBatchInputByBatchCode)
        {
            // As in the company variant, a null table returns false at once. Otherwise the DAL
            // fills the table through a different query that takes no company argument.
            if (!(rdtDistinctTempBatchInputByBatchCode is dstxDistinctTempBatchInputByBatchCode.vwDistinctTempBatchInputByBatchCodeDataTable))
                { return false; }

            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectDistinctTempBatchInputByBatchCode(ref rdtDistinctTempBatchInputByBatchCode);
            }
            catch (System.Data.SqlClient.SqlException) {
                blnSuccess = false;
                throw; }
            catch (Exception) {
                blnSuccess = false;
                throw; }
            return blnSuccess;
        }

        /// <summary>
        /// Pass a list of batch codes to this function, returns count of dataset
        /// </summary>
        public static Int32 GetCountOfTempBatchInputByBatchCode(List<GalneRen.Payroll.clsBatchProcessingKeyAndNumber> lstBatchList)
        {
            // Null and empty lists return 0 without creating a DAL object, so no query runs for an
            // empty batch set. The method is static and needs no instance.
            if (lstBatchList == null)
                return 0;
            if (lstBatchList.Count == 0)
                return 0;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            Int32 lngRowCount = 0;
            string strBatchNumberArray = "";
            try
            {
                // The batch numbers are joined into one comma-separated string, so the whole list
                // goes to the DAL in a single call; for batch numbers 4 and 9 the string is "4,9".
                strBatchNumberArray = PopulateBatchCodeStringFromBatchlist(lstBatchList);
                // The count arrives only through the ref argument, which starts at 0, so 0 is
                // returned if the DAL leaves it unchanged.
                objDALTempBatchInput.SelectCountOfTempBatchInputByBatchCode(strBatchNumberArray, ref lngRowCount);

            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { throw SQLExcep; }
            catch (Exception Excep) { throw Excep; }
            return lngRowCount;                        
        }

        /// <summary>
        /// Converts a list of clsBatchProcessingKeyAndNumber to a csv list to use to pass to stored procedure
        /// </summary>
        public static string PopulateBatchCodeStringFromBatchlist(List<GalneRen.Payroll.clsBatchProcessingKeyAndNumber> lstBatchList)
        {
            // Null and empty lists return an empty string here. Without these checks, the trim
            // below would call Substring with a length of -1 on an empty string and throw.
            if (lstBatchList == null)
                return "";
            else if (lstBatchList.Count == 0)
                return "";
            string strBatchNumberArray = "";
            try
            {
                // Each item contributes only its intBatchNumber and other members are ignored.
                // Duplicates are kept, so two items with batch number 5 give "5,5".
                foreach (GalneRen.Payroll.clsBatchProcessingKeyAndNumber item in lstBatchList)
                {
                    // Every number is followed by a comma, so items numbered 3, 7 and 12 build
                    // "3,7,12," at this point.
                    strBatchNumberArray += item.intBatchNumber.ToString() + ",";
                }

                // Dropping the last character removes the trailing comma left by the loop, turning
                // "3,7,12," into "3,7,12". The list is known to be non-empty here, so the string
                // always ends with that comma.
                strBatchNumberArray = strBatchNumberArray.Substring(0, strBatchNumberArray.Length - 1);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { throw SQLExcep; }
            catch (Exception Excep) { throw Excep; }
            return strBatchNumberArray;
        }

        #endregion

        #region typed dataset

        /// <summary>
        /// Resets the listed columns of a caller's row to neutral values: zero keys and numbers,
        /// empty strings, false flags, the NONE extra input type and a default created date. It
        /// returns true unless an assignment throws, and in that case the exception propagates.
        /// </summary>
        public bool SetRowDefaults(ref dstTempBatchInput.tblTempBatchInputRow rdrTempBatchInput)
        {
            bool blnSuccess = true;
            try
            {
                // The foreign keys and batch code start at 0 and must be filled by the caller. The
                // row's own lngPKTempBatchInput is not touched here, and it later decides whether
                // SaveRow inserts or updates.
                rdrTempBatchInput.lngFKEmployee = 0;
                rdrTempBatchInput.lngFKAdditionDeduction = 0;
                // The enumeration value is cast to Int32 because the column takes the numeric form
                // of enumBatchExtraInputType.
                rdrTempBatchInput.lngBatchExtraInputType = (Int32)GalneRen.Generic.Constants.clsEnumerations.enumBatchExtraInputType.NONE;
                rdrTempBatchInput.lngBatchCode = 0;
                rdrTempBatchInput.lngSequenceNumber = 0;
                rdrTempBatchInput.dblHours = 0.0;
                rdrTempBatchInput.dblAmount = 0.0;
                rdrTempBatchInput.lngFKCompany = 0;
                rdrTempBatchInput.strValue = "";
                rdrTempBatchInput.blnFileImport = false;
                // Created date uses the shared default column value rather than the current time,
                // so callers that need the real creation time must set it after this call.
                rdrTempBatchInput.dtmCreatedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrTempBatchInput.blnProcessed = false;
                rdrTempBatchInput.strVarName = "";
                rdrTempBatchInput.strShortCode = "";
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { blnSuccess = false; throw SQLExcep; }
            catch (Exception Excep) { blnSuccess = false; throw Excep; }
            return blnSuccess;
        }
        #endregion

        #region Lists

        #endregion
        
        #region table functions

        #region typed dataset

        /// <summary>
        /// Loads the row with the given primary key into the caller's typed table through the ref
        /// argument and returns the DAL's boolean. This method and the List overload below differ
        /// only in the container the DAL fills.
        /// </summary>
        public bool GetTempBatchInputRow(int vintPK, ref dstTempBatchInput.tblTempBatchInputDataTable rdtTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectRow(vintPK, ref rdtTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { blnSuccess = false; throw SQLExcep; }
            catch (Exception Excep) { blnSuccess = false; throw Excep; }
            return blnSuccess;
        }

        #endregion

        #region Lists

        /// <summary>
        /// List counterpart of the method above: the DAL fills rlsTempBatchInput with
        /// Lists.Table.TempBatchInput objects for the given key.
        /// </summary>
        public bool GetTempBatchInputRow(int vintPK, ref List<Lists.Table.TempBatchInput> rlsTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectRow(vintPK, ref rlsTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { blnSuccess = false; throw SQLExcep; }
            catch (Exception Excep) { blnSuccess = false; throw Excep; }
            return blnSuccess;
        }

        #endregion
        
        #endregion

        #region data functions

        #region typed dataset

        /// <summary>
        /// Reads rows into the caller's typed table with no filter argument and returns the DAL's
        /// success flag. Failures surface as exceptions, not as false.
        /// </summary>
        public bool GetTempBatchInputRows(ref dstTempBatchInput.tblTempBatchInputDataTable rdtTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectRows(ref rdtTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        /// <summary>
        /// Same read as the typed-dataset GetTempBatchInputRows, but the DAL fills a List of
        /// Lists.Table.TempBatchInput instead.
        /// </summary>
        public bool GetTempBatchInputRows(ref List<Lists.Table.TempBatchInput> rlsTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectRows(ref rlsTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion
        #endregion

        #region delete functions

        #region typed dataset

        /// <summary>
        /// Deletes by primary key with no validation and no check that the key exists. The DAL
        /// decides what a missing key returns.
        /// </summary>
        public bool DeleteTempBatchInputRow(int vintPK)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.DeleteRow(vintPK);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        #endregion
        
        #endregion

        #region data functions

        #region typed dataset

        /// <summary>
        /// Calls the DAL's DeleteRows with no filter or key, so this method gives its caller no way
        /// to limit what is removed.
        /// </summary>
        public bool DeleteTempBatchInputRows()
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.DeleteRows();
            }
            catch (System.Data.SqlClient.SqlException SQLExcep) { blnSuccess = false; throw SQLExcep; }
            catch (Exception Excep) { blnSuccess = false; throw Excep; }
            return blnSuccess;
        }
        #endregion

        #region Lists

        #endregion
        #endregion

        #region insert functions

        #region typed dataset

        /// <summary>
        /// Inserts a typed row only after clsTempBatchInputValidate accepts it. The validator
        /// receives the caller's message list by reference. On rejection the DAL is never called,
        /// and the new-key argument keeps whatever value the caller passed.
        /// </summary>
        public bool InsertRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                // Validation must run first so that a rejected row never reaches the database. The
                // false result then tells the caller to inspect rlsBLLMessage.
                if (objTempBatchInputValidate.ValidateTempBatchInput(vdrTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.InsertRow(vdrTempBatchInput, ref rintPKRowJustInserted);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                // A SqlException is caught apart from other exceptions, but both leave the method
                // the same way, so database errors reach the caller unchanged in type.
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }


        #endregion

        #region Lists

        /// <summary>
        /// List-object twin of the insert above. It uses the same validate-then-insert order and
        /// leaves the key untouched on rejection.
        /// </summary>
        public bool InsertRow(Lists.Table.TempBatchInput vobjTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vobjTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.InsertRow(vobjTempBatchInput, ref rintPKRowJustInserted);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region typed dataset

        /// <summary>
        /// Transactional insert: validation is the same, but the caller's SqlConnection and
        /// SqlTransaction go to the DAL so the insert runs inside work the caller controls. Nothing
        /// here opens, commits or rolls back, so the caller must finish the transaction after
        /// either a true or a false result.
        /// </summary>
        public bool InsertRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput, ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vdrTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.InsertRow(vdrTempBatchInput, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }


        #endregion

        #region Lists

        /// <summary>
        /// List-object form of the transactional insert. The connection and transaction are passed
        /// by ref straight to the DAL, so any change the DAL makes to those references is seen by
        /// the caller.
        /// </summary>
        public bool InsertRow(Lists.Table.TempBatchInput vobjTempBatchInput, ref int rintPKRowJustInserted,
                                ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vobjTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.InsertRow(vobjTempBatchInput, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion
        #endregion

        #region update functions

        #region typed dataset
        /// <summary>
        /// Updates a typed row after validation. Unlike insert there is no key output, and the DAL
        /// receives only the row, so the key of the record to update must already be inside it.
        /// </summary>
        public bool UpdateRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput,
                                 ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                // A rejected row returns false with no database call, matching the insert paths.
                if (objTempBatchInputValidate.ValidateTempBatchInput(vdrTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.UpdateRow(vdrTempBatchInput);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        /// <summary>
        /// List-object version of UpdateRow, with the same validate-then-write order and the same
        /// false result on rejection.
        /// </summary>
        public bool UpdateRow(Lists.Table.TempBatchInput vobjTempBatchInput,
                                 ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vobjTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.UpdateRow(vobjTempBatchInput);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region typed dataset
        /// <summary>
        /// Transactional update: the caller's connection and transaction reach the DAL unchanged,
        /// and committing or rolling back stays with the caller.
        /// </summary>
        public bool UpdateRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput,
                                 ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vdrTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.UpdateRow(vdrTempBatchInput, ref rcnn, ref rtrn);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        /// <summary>
        /// List-object version of the transactional update; it validates first and passes the
        /// connection and transaction through by ref.
        /// </summary>
        public bool UpdateRow(Lists.Table.TempBatchInput vobjTempBatchInput,
                                 ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            clsTempBatchInputValidate objTempBatchInputValidate = new clsTempBatchInputValidate();
            try
            {
                if (objTempBatchInputValidate.ValidateTempBatchInput(vobjTempBatchInput, ref rlsBLLMessage))
                    blnSuccess = objDALTempBatchInput.UpdateRow(vobjTempBatchInput, ref rcnn, ref rtrn);
                else
                    blnSuccess = false;
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion
        #endregion

        #region save functions

        #region typed datasetv

        /// <summary>
        /// Chooses update or insert from the row's own primary key: for lngPKTempBatchInput 15 it
        /// updates that row, and for 0 or any negative value it inserts. Both paths validate first
        /// and report problems through rlsBLLMessage.
        /// </summary>
        public bool SaveRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                // Only the insert path writes rintPKRowJustInserted, so after an update the
                // caller's variable still holds whatever it held before the call.
                if (vdrTempBatchInput.lngPKTempBatchInput > 0)
                    blnSuccess = UpdateRow(vdrTempBatchInput, ref rlsBLLMessage);
                else
                    blnSuccess = InsertRow(vdrTempBatchInput, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        /// <summary>
        /// Same key test as the typed SaveRow, applied to a Lists.Table.TempBatchInput object, so a
        /// new object with key 0 is inserted.
        /// </summary>
        public bool SaveRow(Lists.Table.TempBatchInput vobjTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjTempBatchInput.lngPKTempBatchInput > 0)
                    blnSuccess = UpdateRow(vobjTempBatchInput, ref rlsBLLMessage);
                else
                    blnSuccess = InsertRow(vobjTempBatchInput, ref rintPKRowJustInserted, ref rlsBLLMessage);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region typed datasetv

        /// <summary>
        /// Transactional save: the same key test decides between the transactional UpdateRow and
        /// InsertRow. Both receive the caller's connection and transaction, so a save can be
        /// grouped with other writes in one transaction.
        /// </summary>
        public bool SaveRow(dstTempBatchInput.tblTempBatchInputRow vdrTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vdrTempBatchInput.lngPKTempBatchInput > 0)
                    blnSuccess = UpdateRow(vdrTempBatchInput, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnSuccess = InsertRow(vdrTempBatchInput, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        /// <summary>
        /// List-object version of the transactional save. It uses the same key rule, and the caller
        /// keeps ownership of the transaction.
        /// </summary>
        public bool SaveRow(Lists.Table.TempBatchInput vobjTempBatchInput, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjTempBatchInput.lngPKTempBatchInput > 0)
                    blnSuccess = UpdateRow(vobjTempBatchInput, ref rlsBLLMessage, ref rcnn, ref rtrn);
                else
                    blnSuccess = InsertRow(vobjTempBatchInput, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion
        #endregion

        #region foreign key functions

        #region typed dataset

        /// <summary>
        /// Fills the caller's typed table with the rows the DAL selects for the given employee key.
        /// Only a typed-table form of this and the other foreign-key reads is provided here.
        /// </summary>
        public bool GetRowsByFKEmployee(int vintFK, ref dstTempBatchInput.tblTempBatchInputDataTable rdtTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectByFKEmployee(vintFK, ref rdtTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region Lists

        #endregion

        #region typed dataset

        /// <summary>
        /// Same pattern keyed by addition/deduction: the key goes to the DAL unchecked and the
        /// DAL's boolean is returned.
        /// </summary>
        public bool GetRowsByFKAdditionDeduction(int vintFK, ref dstTempBatchInput.tblTempBatchInputDataTable rdtTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectByFKAdditionDeduction(vintFK, ref rdtTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region Lists

        #endregion

        #region typed dataset

        /// <summary>
        /// Reads the rows for one company key into the caller's typed table and returns the DAL's
        /// flag; exceptions propagate as elsewhere.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref dstTempBatchInput.tblTempBatchInputDataTable rdtTempBatchInput)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.SelectByFKCompany(vintFK, ref rdtTempBatchInput);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region Lists

        #endregion

        #region typed dataset

        /// <summary>
        /// Deletes by employee foreign key with no validation. Any exception from the DAL,
        /// including SqlException, propagates to the caller.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.DeleteByFKEmployee(vintFK);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region Lists

        #endregion

        #region typed dataset

        /// <summary>
        /// Deletes the rows tied to one addition/deduction key, passing the key straight to the DAL
        /// and returning its flag.
        /// </summary>
        public bool DeleteRowsByFKAdditionDeduction(int vintFK)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.DeleteByFKAdditionDeduction(vintFK);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }

        #endregion

        #region Lists

        #endregion

        #region typed dataset

        /// <summary>
        /// Deletes by company key. Together with DeleteRowsByFKEmployee and
        /// DeleteRowsByFKAdditionDeduction, these are the methods here that remove rows by a
        /// foreign key.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnSuccess = true;
            clsDALTempBatchInput objDALTempBatchInput = new clsDALTempBatchInput();
            try
            {
                blnSuccess = objDALTempBatchInput.DeleteByFKCompany(vintFK);
            }
            catch (System.Data.SqlClient.SqlException SQLExcep)
            {
                blnSuccess = false;
                throw SQLExcep;
            }
            catch (Exception Excep)
            {
                blnSuccess = false;
                throw Excep;
            }
            return blnSuccess;
        }
        #endregion

        #region Lists

        #endregion

        #endregion

    }
}
