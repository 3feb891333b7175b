using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Lists.Table;
using System;
using System.Data.SqlClient;
using static IXVENOR.Datasets.Standard.dstPeriodWeek;
using GalneRen.Generic.Constants;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules for weekly pay periods. Each method makes a fresh DAL object, so no state
    /// carries over between calls. A false return means validation or the DAL reported failure, and
    /// errors are rethrown instead of turned into false.
    /// </summary>
    public class clsPeriodWeek
    {
        //Default Row
        public Boolean SetRowDefaults(ref tblPeriodWeekRow rdrPeriodWeek)
        {
            // Only a thrown error can end this method early, and every catch rethrows it, so the
            // method only ever returns true.
            Boolean bln_Success = true;//claim that initially the method is going to be successful in implementing the rule

            try
            {
                // Zero stands in for "no tax year chosen yet" until the caller sets a real foreign
                // key.
                rdrPeriodWeek.lngFKLUTaxYear = 0;
                rdrPeriodWeek.lngWeekNumber = default(int);
                // All three dates start at the shared default value so that a new row passes
                // not-null column checks before the user enters real dates.
                rdrPeriodWeek.dtmWeekStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrPeriodWeek.dtmWeekEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrPeriodWeek.dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//the method is NOT going to be successful in implementing the rule
                // Rethrowing with "throw SQLexc" resets the stack trace to this line, so the trace
                // starts here rather than where the error first arose.
                throw SQLexc;//throw the error back to the user interface
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//the method is NOT going to be successful in implementing the rule
                throw exc;//throw the error back to the user interface
            }

            //inform the calling method whether the process was successful or not
            return bln_Success;

        }


        //Get Rows Methods
        public Boolean GetPeriodWeeksForTaxYear(ref tblPeriodWeekDataTable rdtPeriodWeek, int lngFKLUTaxYear)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // The DAL result is passed through unchanged. What a tax year with no weeks
                // returns depends on SelectByFKLUTaxYear.
                bln_Success = obj_DALPeriodWeek.SelectByFKLUTaxYear(lngFKLUTaxYear, ref rdtPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// The table is passed by ref so the DAL can fill or replace it, and the caller reads the
        /// selected row from it afterwards.
        /// </summary>
        public Boolean GetPeriodWeekRow(int vintPK, ref tblPeriodWeekDataTable rdtPeriodWeek)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // The key is passed unchecked, so a key of zero or one that does not exist is left
                // for the DAL to handle.
                bln_Success = obj_DALPeriodWeek.SelectRow(vintPK, ref rdtPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// List form of the single-row read, filled through the ref list.
        /// </summary>
        public Boolean GetPeriodWeekRow(int vintPK, ref List<PeriodWeek> rlsPeriodWeek)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                bln_Success = obj_DALPeriodWeek.SelectRow(vintPK, ref rlsPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// This reads every period week for all tax years. To limit the result to one year, use
        /// GetPeriodWeeksForTaxYear.
        /// </summary>
        public Boolean GetPeriodWeekRows(ref tblPeriodWeekDataTable rdtPeriodWeek)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                bln_Success = obj_DALPeriodWeek.SelectRows(ref rdtPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// List form of the read-all method, with no tax-year filter.
        /// </summary>
        public Boolean GetPeriodWeekRows(ref List<PeriodWeek> rlsPeriodWeek)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                bln_Success = obj_DALPeriodWeek.SelectRows(ref rlsPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }

        //Delete Rows/Row Methods
        public Boolean DeletePeriodWeekRow(int vintPK)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // The delete runs with no validation and outside any caller transaction.
                bln_Success = obj_DALPeriodWeek.DeleteRow(vintPK);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// This removes every period week for every tax year. To limit it to one year, use
        /// DeleteRowsByFKLUTaxYear.
        /// </summary>
        public Boolean DeletePeriodWeekRows()
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek obj_DALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // There is no confirmation or filter at this layer, so the caller must guard this
                // call.
                bln_Success = obj_DALPeriodWeek.DeleteRows();
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;

        }

        //Insert Methods    
        public Boolean InsertRow(tblPeriodWeekRow vdrPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            //Store wherer the method is a success or not
            Boolean bln_Success = true;//claim successful until proven otherwise

            //PREP
            //new instance of DAL class
            clsDALPeriodWeek DALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate BLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (BLLPeriodWeek.ValidatePeriodWeek(vdrPeriodWeek, ref rlsBLLMessage) == true)
                {
                    // This line is reached only when every validation rule passed. The DAL result
                    // becomes the return value, and the new key is written into
                    // rintPKRowJustInserted.
                    bln_Success = DALPeriodWeek.InsertRow(vdrPeriodWeek, ref rintPKRowJustInserted);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //SQL exception
            catch (SqlException exc)
            {
                bln_Success = false;//record that there was an exception in the method
                // Rethrowing means callers never see false for a database error; false only ever
                // comes from validation or the DAL's own result.
                throw exc;//rethrow the exception to ensure higher-level code will not continue happily
            }
            //OR an exception
            catch (Exception exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc; //rethrow the exception to ensure higher-level code will not continue happily
            }

            //RETURN success or not

            return bln_Success;
        }
        /// <summary>
        /// Object form of InsertRow. It applies the same validation before the insert and opens no
        /// transaction of its own.
        /// </summary>
        public Boolean InsertRow(PeriodWeek vobjPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            //Store wherer the method is a success or not
            Boolean bln_Success = true;//claim successful until proven otherwise

            //PREP
            //new instance of DAL class
            clsDALPeriodWeek DALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate BLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (BLLPeriodWeek.ValidatePeriodWeek(vobjPeriodWeek, ref rlsBLLMessage) == true)
                {
                    bln_Success = DALPeriodWeek.InsertRow(vobjPeriodWeek, ref rintPKRowJustInserted);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //SQL exception
            catch (SqlException exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc;//rethrow the exception to ensure higher-level code will not continue happily
            }
            //OR an exception
            catch (Exception exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc; //rethrow the exception to ensure higher-level code will not continue happily
            }

            //RETURN success or not

            return bln_Success;
        }

        /// <summary>
        /// This overload writes through the caller's connection and transaction. Validation runs
        /// first and uses no connection, so a rule failure returns false without touching the
        /// transaction, and the caller decides whether to roll back.
        /// </summary>
        public Boolean InsertRow(tblPeriodWeekRow vdrPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //Store wherer the method is a success or not
            Boolean bln_Success = true;//claim successful until proven otherwise

            //PREP
            //new instance of DAL class
            clsDALPeriodWeek DALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate BLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (BLLPeriodWeek.ValidatePeriodWeek(vdrPeriodWeek, ref rlsBLLMessage) == true)
                {
                    // Any exception from this insert is rethrown, leaving the transaction open for
                    // the caller to roll back.
                    bln_Success = DALPeriodWeek.InsertRow(vdrPeriodWeek, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //SQL exception
            catch (SqlException exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc;//rethrow the exception to ensure higher-level code will not continue happily
            }
            //OR an exception
            catch (Exception exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc; //rethrow the exception to ensure higher-level code will not continue happily
            }

            //RETURN success or not

            return bln_Success;
        }
        /// <summary>
        /// Object form of the transactional insert. Validation runs before any database work, and
        /// the transaction stays owned by the caller.
        /// </summary>
        public Boolean InsertRow(PeriodWeek vobjPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //Store wherer the method is a success or not
            Boolean bln_Success = true;//claim successful until proven otherwise

            //PREP
            //new instance of DAL class
            clsDALPeriodWeek DALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate BLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (BLLPeriodWeek.ValidatePeriodWeek(vobjPeriodWeek, ref rlsBLLMessage) == true)
                {
                    bln_Success = DALPeriodWeek.InsertRow(vobjPeriodWeek, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //SQL exception
            catch (SqlException exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc;//rethrow the exception to ensure higher-level code will not continue happily
            }
            //OR an exception
            catch (Exception exc)
            {
                bln_Success = false;//record that there was an exception in the method
                throw exc; //rethrow the exception to ensure higher-level code will not continue happily
            }

            //RETURN success or not

            return bln_Success;
        }

        //Update Methods
        public Boolean UpdateRow(tblPeriodWeekRow vdrPeriodWeek, ref List<clsBLLMessage> rlsBLLMessage)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate objBLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH any exceptions throw by the DAL or SQL 
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (objBLLPeriodWeek.ValidatePeriodWeek(vdrPeriodWeek, ref rlsBLLMessage) == true)
                {
                    //THEN do the update
                    bln_Success = objDALPeriodWeek.UpdateRow(vdrPeriodWeek);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// Object form of UpdateRow, with the same validation-first order.
        /// </summary>
        public Boolean UpdateRow(PeriodWeek vobjPeriodWeek, ref List<clsBLLMessage> rlsBLLMessage)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate objBLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH any exceptions throw by the DAL or SQL 
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (objBLLPeriodWeek.ValidatePeriodWeek(vobjPeriodWeek, ref rlsBLLMessage) == true)
                {
                    //THEN do the update
                    bln_Success = objDALPeriodWeek.UpdateRow(vobjPeriodWeek);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }

        /// <summary>
        /// Transactional update. If validation fails, the method returns false before the
        /// connection is used, and commit or rollback is left to the caller.
        /// </summary>
        public Boolean UpdateRow(tblPeriodWeekRow vdrPeriodWeek, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate objBLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH any exceptions throw by the DAL or SQL 
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (objBLLPeriodWeek.ValidatePeriodWeek(vdrPeriodWeek, ref rlsBLLMessage) == true)
                {
                    //THEN do the update
                    bln_Success = objDALPeriodWeek.UpdateRow(vdrPeriodWeek, ref rcnn, ref rtrn);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
        /// <summary>
        /// Object form of the transactional update. It keeps the same validation-first order and
        /// leaves the transaction with the caller.
        /// </summary>
        public Boolean UpdateRow(PeriodWeek vobjPeriodWeek, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //new instance of the class that applies the business rules
            clsPeriodWeekValidate objBLLPeriodWeek = new clsPeriodWeekValidate();

            //CATCH any exceptions throw by the DAL or SQL 
            try
            {
                //do the validation to see if the validation rules are all being adhered to
                if (objBLLPeriodWeek.ValidatePeriodWeek(vobjPeriodWeek, ref rlsBLLMessage) == true)
                {
                    //THEN do the update
                    bln_Success = objDALPeriodWeek.UpdateRow(vobjPeriodWeek, ref rcnn, ref rtrn);
                }
                else
                {
                    //record that the validation was not a success
                    bln_Success = false;
                }
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }

        //Save Methods
        public Boolean SaveRow(tblPeriodWeekRow vdrPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean bln_Success = true;

            try
            {
                // A key above zero is taken as an existing row and routed to update; zero or a
                // negative key is routed to insert. Rows straight from SetRowDefaults carry
                // whatever key the table gives them, so the key decides the path, not the other
                // field values.
                if (vdrPeriodWeek.lngPKPeriodWeek > 0)
                {
                    // Validation messages are added to rlsBLLMessage on either path, so a false
                    // return with messages means a rule failed, while an exception means the
                    // database or DAL failed.
                    bln_Success = UpdateRow(vdrPeriodWeek, ref rlsBLLMessage);
                }
                else
                {
                    // On this path the new key comes back through rintPKRowJustInserted; on the
                    // update path that argument is left untouched, so callers should not read it
                    // after an update.
                    bln_Success = InsertRow(vdrPeriodWeek, ref rintPKRowJustInserted, ref rlsBLLMessage);

                }

            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;
                throw exc;
            }
            return bln_Success;
        }
        public Boolean SaveRow(PeriodWeek vobjPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean bln_Success = true;

            try
            {
                // A key above zero means update and anything else means insert, matching the row
                // overload so both shapes of record save the same way.
                if (vobjPeriodWeek.lngPKPeriodWeek > 0)
                {
                    bln_Success = UpdateRow(vobjPeriodWeek, ref rlsBLLMessage);
                }
                else
                {
                    bln_Success = InsertRow(vobjPeriodWeek, ref rintPKRowJustInserted, ref rlsBLLMessage);

                }

            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;
                throw exc;
            }
            return bln_Success;
        }

        public Boolean SaveRow(tblPeriodWeekRow vdrPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean bln_Success = true;

            try
            {
                // Same routing as the plain SaveRow, but both branches pass the caller's
                // connection and transaction on, so the write commits or rolls back with the
                // caller's other work. This method never commits or rolls back itself.
                if (vdrPeriodWeek.lngPKPeriodWeek > 0)
                {
                    bln_Success = UpdateRow(vdrPeriodWeek, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    bln_Success = InsertRow(vdrPeriodWeek, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);

                }

            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;
                throw exc;
            }
            return bln_Success;
        }
        public Boolean SaveRow(PeriodWeek vobjPeriodWeek, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean bln_Success = true;

            try
            {
                // Same routing as the row overload, keyed on the object's lngPKPeriodWeek, and the
                // write runs inside the caller's transaction.
                if (vobjPeriodWeek.lngPKPeriodWeek > 0)
                {
                    bln_Success = UpdateRow(vobjPeriodWeek, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    bln_Success = InsertRow(vobjPeriodWeek, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);

                }

            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;
                throw exc;
            }
            return bln_Success;
        }

        //Get Methods

        public Boolean GetRowsByFKLUTaxYear(int vintFK, ref tblPeriodWeekDataTable rdtPeriodWeek)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // Does the same as GetPeriodWeeksForTaxYear, with the arguments in the reverse
                // order.
                bln_Success = objDALPeriodWeek.SelectByFKLUTaxYear(vintFK, ref rdtPeriodWeek);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }

        //Delete Methods
        public Boolean DeleteRowsByFKLUTaxYear(int vintFK)
        {
            //create a variable to return the sucess or failure of the method
            Boolean bln_Success = true;//Claim that it will be successful in returning the data

            //PREP rdt new instance of the DAL class
            clsDALPeriodWeek objDALPeriodWeek = new clsDALPeriodWeek();

            //CATCH any exceptions throw by the DAL or SQL
            try
            {
                // Removes all weeks for the given tax year in one call, with no validation and
                // outside any caller transaction.
                bln_Success = objDALPeriodWeek.DeleteByFKLUTaxYear(vintFK);
            }
            //CATCH any sql exception
            catch (SqlException SQLexc)
            {
                bln_Success = false;//return as unsuccessful
                throw SQLexc;
            }
            //OR a general exception
            catch (Exception exc)
            {
                bln_Success = false;//return as unsuccessful
                throw exc;
            }

            //RETURN the success or failure of the method
            return bln_Success;
        }
    }       
}
