/*
 * Business-layer operations for submission error records, accepting each record either as a typed
 * dstSubmissionError row or as a SubmissionError object, with a matching overload for each form.
 * Every method builds its own clsDALSubmissionError, so no state is shared and calls can come in
 * any order. Inserts and updates first pass the record to clsSubmissionErrorValidate and reach the
 * data layer only when that returns true; SaveRow picks between them by the primary key. Overloads
 * taking a SqlConnection and SqlTransaction hand both straight to the data layer, leaving commit
 * and rollback to the caller. Exceptions are caught only to be rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Holds no fields and each method stands alone, so one instance can be reused or a new one
    /// created per call with no difference in behaviour.
    /// </summary>
    public class clsSubmissionError
    {
        #region "Methods"

        #region "Common"

        /// <summary>
        /// Puts fixed starting values into six columns of a row before it is filled in: the two
        /// foreign keys and the two enum columns become 0, and the code and message become empty
        /// strings. The primary key column lngPKSubmissionError is not touched, so SaveRow decides
        /// between insert and update from whatever value the row already holds. The result is true
        /// whenever the method returns normally, since any exception is rethrown.
        /// </summary>
        public Boolean SetRowDefaults(ref dstSubmissionError.tblSubmissionErrorRow rdrSubmissionError)
        {
            Boolean blnRvalue = true;

            try
            {
                #region "set the defaults"

                rdrSubmissionError.lngFKSubmissionLink = 0;
                rdrSubmissionError.strErrorCode = "";
                rdrSubmissionError.strErrorMessage = "";
                rdrSubmissionError.lngenmRelatedTable = 0;
                rdrSubmissionError.lngenmResubmitted = 0;
                rdrSubmissionError.lngFKSubmissionErrorPreviousYear = 0;

                #endregion
            }
            catch (SqlException e) { blnRvalue = false; throw e; }
            catch (Exception e) { blnRvalue = false; throw e; }

            return blnRvalue;
        }

        #endregion

        #region "SelectRow(...)"

        /// <summary>
        /// Looks up one record by primary key, passing the caller's table by ref to the data
        /// layer's SelectRow and returning the data layer's Boolean unchanged.
        /// </summary>
        public Boolean GetSubmissionErrorRow(int vintPK, ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectRow(vintPK, ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Same lookup as the table overload, but the data layer works with a list of
        /// SubmissionError objects instead of a typed table.
        /// </summary>
        public Boolean GetSubmissionErrorRow(int vintPK, ref List<SubmissionError> rlsSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectRow(vintPK, ref rlsSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "SelectRows(...)"

        /// <summary>
        /// Passes the caller's table to the data layer's SelectRows, which takes no key or filter,
        /// and returns its Boolean.
        /// </summary>
        public Boolean GetSubmissionErrorRows(ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectRows(ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// List counterpart of the table overload above: the same unfiltered SelectRows call, made
        /// on a list of SubmissionError objects.
        /// </summary>
        public Boolean GetSubmissionErrorRows(ref List<SubmissionError> rlsSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectRows(ref rlsSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "DeleteRow(...)"

        /// <summary>
        /// Deletes by primary key through the data layer. No validation runs before the delete, and
        /// the data layer's Boolean is returned as it is.
        /// </summary>
        public Boolean DeleteSubmissionErrorRow(int vintPK)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.DeleteRow(vintPK);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "DeleteRows(...)"

        /// <summary>
        /// Calls the data layer's DeleteRows with no key or filter argument. Nothing in this method
        /// limits which rows that call affects.
        /// </summary>
        public Boolean DeleteSubmissionErrorRows()
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.DeleteRows();
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "InsertRow(...)"

        /// <summary>
        /// Inserts a typed row after validation. When the validator returns false, the data layer
        /// is never called, nothing is written, rintPKRowJustInserted keeps whatever the caller
        /// passed in, and false is returned; the validator's messages reach the caller through
        /// rlsBLLMessage. When validation passes, the result and the new key come from the data
        /// layer's InsertRow.
        /// </summary>
        public Boolean InsertRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                // Validation gates the write. The same validator call comes before every insert
                // and update in this class, so a record rejected here is also rejected when it
                // goes through SaveRow.
                if (objSubmissionErrorValidate.ValidateSubmissionError(vdrSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.InsertRow(vdrSubmissionError, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object overload of the insert above, with the same validate-then-insert order and the
        /// same untouched key when validation fails.
        /// </summary>
        public Boolean InsertRow(SubmissionError vobjSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vobjSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.InsertRow(vobjSubmissionError, ref rintPKRowJustInserted);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Transactional insert: the caller's connection and transaction go by ref to the data
        /// layer unchanged. This method neither opens, commits nor rolls them back, so the caller
        /// must commit on success and decide what to do on a false result or an exception.
        /// </summary>
        public Boolean InsertRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vdrSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.InsertRow(vdrSubmissionError, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object form of the transactional insert; the caller keeps ownership of rcnn and rtrn
        /// exactly as in the row form.
        /// </summary>
        public Boolean InsertRow(SubmissionError vobjSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vobjSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.InsertRow(vobjSubmissionError, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "UpdateRow(...)"

        /// <summary>
        /// Updates a typed row after the same validation used for inserts. A failed validation
        /// returns false without calling the data layer. Unlike InsertRow, no key is handed back.
        /// </summary>
        public Boolean UpdateRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vdrSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.UpdateRow(vdrSubmissionError);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object form of the update, validated the same way before the data layer's UpdateRow is
        /// reached.
        /// </summary>
        public Boolean UpdateRow(SubmissionError vobjSubmissionError, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vobjSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.UpdateRow(vobjSubmissionError);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Transactional update: rcnn and rtrn are passed through untouched, and committing or
        /// rolling back is left to the caller, as with the transactional insert.
        /// </summary>
        public Boolean UpdateRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vdrSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.UpdateRow(vdrSubmissionError, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object form of the transactional update, with the same pass-through of connection and
        /// transaction.
        /// </summary>
        public Boolean UpdateRow(SubmissionError vobjSubmissionError, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();
            clsSubmissionErrorValidate objSubmissionErrorValidate = new clsSubmissionErrorValidate();

            try
            {
                if (objSubmissionErrorValidate.ValidateSubmissionError(vobjSubmissionError, ref rlsBLLMessage))
                {
                    blnRvalue = objDALSubmissionError.UpdateRow(vobjSubmissionError, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = false;
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "SaveRow(...)"

        /// <summary>
        /// Chooses update or insert from the row's primary key: a key above zero means an existing
        /// record, and zero or below means a new one. For example, lngPKSubmissionError 42 goes to
        /// UpdateRow and leaves rintPKRowJustInserted alone. A key of 0 or -1 goes to InsertRow,
        /// which receives rintPKRowJustInserted to carry the new key back. Either branch validates
        /// first.
        /// </summary>
        public Boolean SaveRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            try
            {
                // The test is strictly greater than zero, so a row whose key was never set to a
                // positive value takes the insert branch.
                if (vdrSubmissionError.lngPKSubmissionError > 0)
                {
                    blnRvalue = UpdateRow(vdrSubmissionError, ref rlsBLLMessage);
                }
                else
                {
                    blnRvalue = InsertRow(vdrSubmissionError, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object form of SaveRow, with the same key test applied to
        /// vobjSubmissionError.lngPKSubmissionError.
        /// </summary>
        public Boolean SaveRow(SubmissionError vobjSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnRvalue = true;

            try
            {
                if (vobjSubmissionError.lngPKSubmissionError > 0)
                {
                    blnRvalue = UpdateRow(vobjSubmissionError, ref rlsBLLMessage);
                }
                else
                {
                    blnRvalue = InsertRow(vobjSubmissionError, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Transactional SaveRow: both branches receive the same rcnn and rtrn, so the data layer
        /// is given the caller's transaction whichever branch runs.
        /// </summary>
        public Boolean SaveRow(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            try
            {
                if (vdrSubmissionError.lngPKSubmissionError > 0)
                {
                    blnRvalue = UpdateRow(vdrSubmissionError, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = InsertRow(vdrSubmissionError, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Object form of the transactional SaveRow, with the same key test and the same connection
        /// and transaction handed to either branch.
        /// </summary>
        public Boolean SaveRow(SubmissionError vobjSubmissionError, ref Int32 rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRvalue = true;

            try
            {
                if (vobjSubmissionError.lngPKSubmissionError > 0)
                {
                    blnRvalue = UpdateRow(vobjSubmissionError, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnRvalue = InsertRow(vobjSubmissionError, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #region "Other"

        /// <summary>
        /// Passes vintFK to the data layer's SelectByFKSubmissionLink together with the caller's
        /// table; the result is the data layer's Boolean.
        /// </summary>
        public Boolean GetRowsByFKSubmissionLink(int vintFK, ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectByFKSubmissionLink(vintFK, ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Same pattern as GetRowsByFKSubmissionLink, using SelectByFKSubmissionErrorPreviousYear.
        /// </summary>
        public Boolean GetRowsByFKSubmissionErrorPreviousYear(int vintFK, ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectByFKSubmissionErrorPreviousYear(vintFK, ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// venm is passed as a plain int, so nothing here checks that it is a defined enum value;
        /// the data layer's SelectByEnumRelatedTable receives it as given.
        /// </summary>
        public Boolean GetRowsByEnumRelatedTable(int venm, ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectByEnumRelatedTable(venm, ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Same as GetRowsByEnumRelatedTable but calls SelectByEnumResubmitted; the int is again
        /// passed on unchecked.
        /// </summary>
        public Boolean GetRowsByEnumResubmitted(int venm, ref dstSubmissionError.tblSubmissionErrorDataTable rdtSubmissionError)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.SelectByEnumResubmitted(venm, ref rdtSubmissionError);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Deletes through DeleteByFKSubmissionLink with vintFK as given; no validation or
        /// confirmation happens first.
        /// </summary>
        public Boolean DeleteRowsByFKSubmissionLink(int vintFK)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.DeleteByFKSubmissionLink(vintFK);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        /// <summary>
        /// Counterpart for the previous-year key, calling DeleteByFKSubmissionErrorPreviousYear,
        /// also without any prior check.
        /// </summary>
        public Boolean DeleteRowsByFKSubmissionErrorPreviousYear(int vintFK)
        {
            Boolean blnRvalue = true;
            clsDALSubmissionError objDALSubmissionError = new clsDALSubmissionError();

            try
            {
                blnRvalue = objDALSubmissionError.DeleteByFKSubmissionErrorPreviousYear(vintFK);
            }
            catch (SqlException ex) { blnRvalue = false; throw ex; }
            catch (Exception ex) { blnRvalue = false; throw ex; }

            return blnRvalue;
        }

        #endregion

        #endregion
    }
}
