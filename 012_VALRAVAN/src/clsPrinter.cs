using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using tblPrinterRow = IXVENOR.Datasets.Standard.dstPrinter.tblPrinterRow;
using tblPrinterDataTable = IXVENOR.Datasets.Standard.dstPrinter.tblPrinterDataTable;
#region Namespaces
#endregion

namespace VALRAVAN
{
    /// <summary>
    /// Business rules for printer records. Each public method wraps one data layer call, returns
    /// its boolean result and rethrows any exception to the calling form, so false means "not
    /// found", "not valid" or "not saved" and never means "an exception occurred".
    /// </summary>
    public class clsPrinter
    {
        /// <summary>
        /// Resets a printer row to blank values before it is filled in. The row is a reference
        /// type, so the ref parameter is only needed if the caller expects the variable itself to
        /// be replaceable. The method always returns true unless an assignment throws.
        /// </summary>
        public bool SetRowDefaults(ref tblPrinterRow rdrPrinter)
        {
            bool blnSuccess = true;
            try
            {
                // Device name and port start as empty strings instead of DBNull, so later reads of
                // these typed columns do not throw a strong typing exception.
                rdrPrinter.strDeviceName = "";
                rdrPrinter.strPort = "";
                rdrPrinter.blnDefaultPrinter = false;
                // Zero stands for "no previous year printer linked". Any code that reads this
                // foreign key has to treat 0 as empty rather than as a real key.
                rdrPrinter.lngFKPrinterPreviousYear = 0;
            }
            catch (SqlException EXT_ADO)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_ADO;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            // blnSuccess is only ever false on a path that then throws, so a caller that gets a
            // return value always gets true.
            return blnSuccess;
        }

        #region RetrieveMethod's
        /// <summary>
        /// Fills the passed table with the row whose primary key is vintPK. The data layer decides
        /// what happens to rows already in the table. The result is whatever the data layer
        /// reports, normally false when no row matches.
        /// </summary>
        public bool GetPrinterRow(int vintPK, ref tblPrinterDataTable rdtPrinter)
        {
            // Starts as true but is always overwritten by the lookup result. Setting false in the
            // catch blocks has no effect because the exception is rethrown.
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            // The catch blocks below use "throw EXT" rather than a bare "throw", which resets the
            // stack trace to this method. Keep that in mind when reading error reports.
            try
            {
                // ' The record is looked up by the passed in primary
                // ' key variable value. If it finds the record it returns true
                blnFound = objDALPrinter.SelectRow(vintPK, ref rdtPrinter);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }

        /// <summary>
        /// Same lookup as the table overload, but it fills a list of Printer objects for callers
        /// that do not use the typed dataset.
        /// </summary>
        public bool GetPrinterRow(int vintPK, ref List<Printer> rlsPrinter)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' The record is looked up by the passed in primary
                // ' key variable value. If it finds the record it returns true
                blnFound = objDALPrinter.SelectRow(vintPK, ref rlsPrinter);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }

        /// <summary>
        /// Loads every printer row into the passed table. Whether it returns true or false for an
        /// empty table is decided by the data layer.
        /// </summary>
        public bool GetPrinterRows(ref tblPrinterDataTable rdtPrinter)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' All records are retrieved
                blnFound = objDALPrinter.SelectRows(ref rdtPrinter);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }

        /// <summary>
        /// List version of GetPrinterRows. The caller supplies the list, and the data layer decides
        /// whether existing items are cleared first.
        /// </summary>
        public bool GetPrinterRows(ref List<Printer> rlsPrinter)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' All records are retrieved
                blnFound = objDALPrinter.SelectRows(ref rlsPrinter);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }

        #endregion

        /// <summary>
        /// Deletes the single printer row with the given primary key. There is no validation or
        /// dependency check at this layer, so rows that reference it through
        /// lngFKPrinterPreviousYear are handled only by the database or the data layer.
        /// </summary>
        public bool DeletePrinterRow(int vintPK)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' The record with the passed in primary
                // ' key variable value is deleted
                blnSuccess = objDALPrinter.DeleteRow(vintPK);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes every printer row with no filter. No confirmation or validation happens in this
        /// layer, so callers must guard its use.
        /// </summary>
        public bool DeletePrinterRows()
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' All records are deleted
                blnSuccess = objDALPrinter.DeleteRows();
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        #region InsertMethod's
        /// <summary>
        /// Validates the row and, only if it passes, inserts it through the data layer's own
        /// connection. The new key comes back in rintPKRowJustInserted. On a validation failure the
        /// key is left untouched and the reasons are added to rlsBLLMessage.
        /// </summary>
        public bool InsertRow(tblPrinterRow vdrPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            // The validator adds its messages to the caller's list, so messages from earlier calls
            // stay in it unless the caller clears the list.
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the insert will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vdrPrinter, ref rlsBLLMessage) == true)
                {
                    // This line runs only after validation passes, which means the database is
                    // never reached for an invalid row.
                    blnSuccess = objDALPrinter.InsertRow(vdrPrinter, ref rintPKRowJustInserted);
                }
                else
                {
                    // A false here means validation failed. The caller can tell this apart from a
                    // database failure because database failures throw instead of returning false.
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of InsertRow, with the same order: validate first, then insert.
        /// </summary>
        public bool InsertRow(Printer vobjPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the insert will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vobjPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.InsertRow(vobjPrinter, ref rintPKRowJustInserted);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Transactional insert. The row is written on the caller's connection and transaction, so
        /// the caller owns commit, rollback and disposal. A validation failure returns false
        /// without touching the transaction, and the caller must still decide whether to roll back
        /// other work.
        /// </summary>
        public bool InsertRow(tblPrinterRow vdrPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the insert will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vdrPrinter, ref rlsBLLMessage) == true)
                {
                    // The connection and transaction are passed by ref, so the data layer could
                    // replace them. The caller must keep using whatever variables it gets back.
                    blnSuccess = objDALPrinter.InsertRow(vdrPrinter, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of the transactional insert. Commit, rollback and disposal stay
        /// with the caller.
        /// </summary>
        public bool InsertRow(Printer vobjPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the insert will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vobjPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.InsertRow(vobjPrinter, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

#endregion

        #region UpdateMethod's
        /// <summary>
        /// Validates the row and, only if it passes, updates it through the data layer's own
        /// connection. A row that fails validation is never written, and the reasons are added to
        /// rlsBLLMessage.
        /// </summary>
        public bool UpdateRow(tblPrinterRow vdrPrinter, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the update will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vdrPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.UpdateRow(vdrPrinter);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of UpdateRow, with the same order: validate first, then update.
        /// </summary>
        public bool UpdateRow(Printer vobjPrinter, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the update will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vobjPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.UpdateRow(vobjPrinter);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Transactional update on the caller's connection and transaction. Committing or rolling
        /// back is left to the caller.
        /// </summary>
        public bool UpdateRow(tblPrinterRow vdrPrinter, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the update will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vdrPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.UpdateRow(vdrPrinter, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of the transactional update.
        /// </summary>
        public bool UpdateRow(Printer vobjPrinter, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            clsPrinterValidate objPrinterValidate = new clsPrinterValidate();
            try
            {
                // ' Validation is performed against the variables
                // ' if the passed in values are valid the update will proceed
                // ' if the values are not valid the methods return false
                // ' and the relevent message is in the list
                if (objPrinterValidate.ValidatePrinter(vobjPrinter, ref rlsBLLMessage) == true)
                {
                    blnSuccess = objDALPrinter.UpdateRow(vobjPrinter, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

#endregion

        /// <summary>
        /// Chooses between update and insert based on the primary key. A key above zero means an
        /// existing row, and zero or a negative key means a new row. For example, lngPKPrinter 7
        /// leads to UpdateRow, and 0 leads to InsertRow, which sets rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(tblPrinterRow vdrPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                // New rows must keep a key of 0 or below until they are saved. A placeholder
                // positive key would send them down the update path instead of being inserted.
                if (vdrPrinter.lngPKPrinter > 0)
                {
                    blnSuccess = UpdateRow(vdrPrinter, ref rlsBLLMessage);
                }
                else
                {
                    // rintPKRowJustInserted is set only on this branch. After an update it keeps
                    // whatever value the caller passed in.
                    blnSuccess = InsertRow(vdrPrinter, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of SaveRow, using the same rule that a positive key means update.
        /// </summary>
        public bool SaveRow(Printer vobjPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjPrinter.lngPKPrinter > 0)
                {
                    blnSuccess = UpdateRow(vobjPrinter, ref rlsBLLMessage);
                }
                else
                {
                    blnSuccess = InsertRow(vobjPrinter, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Transactional SaveRow. The same key rule picks update or insert, and both run inside the
        /// caller's transaction.
        /// </summary>
        public bool SaveRow(tblPrinterRow vdrPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vdrPrinter.lngPKPrinter > 0)
                {
                    blnSuccess = UpdateRow(vdrPrinter, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(vdrPrinter, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Printer object version of the transactional SaveRow.
        /// </summary>
        public bool SaveRow(Printer vobjPrinter, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            try
            {
                if (vobjPrinter.lngPKPrinter > 0)
                {
                    blnSuccess = UpdateRow(vobjPrinter, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnSuccess = InsertRow(vobjPrinter, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }

        #region QueryMethod's
        /// <summary>
        /// Loads the printer rows whose lngFKPrinterPreviousYear equals vintFK. Rows with no link
        /// are stored as 0, so passing 0 selects them.
        /// </summary>
        public bool GetRowsByFKPrinterPreviousYear(int vintFK, ref tblPrinterDataTable rdtPrinter)
        {
            bool blnFound = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' The records are looked up by the passed in foreign
                // ' key variable value. If it finds any it returns true
                blnFound = objDALPrinter.SelectByFKPrinterPreviousYear(vintFK, ref rdtPrinter);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnFound = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnFound;
        }
#endregion

        /// <summary>
        /// Deletes every printer row linked to the given previous year printer. Passing 0 targets
        /// the rows defaulted by SetRowDefaults, which have no link.
        /// </summary>
        public bool DeleteRowsByFKPrinterPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            // ' Supporting business logic classes are declared
            clsDALPrinter objDALPrinter = new clsDALPrinter();
            try
            {
                // ' The records with the passed in foreign
                // ' key variable value are deleted
                blnSuccess = objDALPrinter.DeleteByFKPrinterPreviousYear(vintFK);
            }
            catch (SqlException EXT_SQL)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT_SQL;
            }
            catch (System.Exception EXT)
            {
                // ' It is not good practice to trap general system exceptions
                // ' unless you are actually going to write specific details
                // ' of the exception to the system log file
                blnSuccess = false;
                // ' We throw the exception so it goes to the form that is calling it
                // ' so that the error can be reported to the user directly
                throw EXT;
            }
            return blnSuccess;
        }
    } // Of Class

}
