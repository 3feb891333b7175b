/*
 * Fills a SqlCommand's parameter collection with one company week's values, taken either from a
 * typed dataset row or from a CompanyWeek object, so the caller can run the command. Both
 * overloads add the same six parameters in the same order, and add "@lngPK" first only when the
 * operation is Update. The row overload replaces null columns with 0 for integer keys and numbers
 * and with clsDefaultColumnValues.dtm_DEFAULT_VALUE for dates. The object overload copies values
 * as they are. Parameters are appended to whatever the command already holds.
 */
using System;
using System.Data;
using System.Data.SqlClient;

using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Data abstraction layer - Used by the SQL data layer and object data layer to set 
    /// the data reader object.
    /// 
    ///purpose : This class sets the data reader object.  
    ///Date :12/06/2012(datasets) 07/31/2012(generics)
    ///Notes: the "("@lngFKCompany", SqlDbType.Int).Value = 0);" sets the foreign keys to zero
    ///if they where invalid from the database.
    /// </summary>
    class clsDALCompanyWeekParameter
    {
        /// <summary>
        /// Returns true once every parameter is added. Any exception is rethrown after the flag is
        /// cleared, so the caller never actually receives false.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstCompanyWeek.tblCompanyWeekRow vdrCompanyWeek, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnIsSuccessful = true; //used to store the state of this function 

            try
            {
                // The primary key is sent only for Update, where it identifies the existing row;
                // for any other operation no "@lngPK" parameter is added.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrCompanyWeek.lngPKCompanyWeek;
                }

                // IsNull is checked by column name before the typed property is read, because a
                // typed dataset row throws StrongTypingException when a null column is read
                // through its property.
                if (vdrCompanyWeek.IsNull("lngFKCompany") == true)
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrCompanyWeek.lngFKCompany;
                }

                if (vdrCompanyWeek.IsNull("lngWeekNumber") == true)
                {
                    rcmd.Parameters.Add("@lngWeekNumber", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWeekNumber", SqlDbType.Int).Value = vdrCompanyWeek.lngWeekNumber;
                }

                // Null dates are sent as the shared default date rather than DBNull, so these
                // three date parameters never carry a database null from this overload.
                if (vdrCompanyWeek.IsNull("dtmWeekStartDate") == true)
                {
                    rcmd.Parameters.Add("@dtmWeekStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmWeekStartDate", SqlDbType.DateTime).Value = vdrCompanyWeek.dtmWeekStartDate;
                }

                if (vdrCompanyWeek.IsNull("dtmWeekEndDate") == true)
                {
                    rcmd.Parameters.Add("@dtmWeekEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmWeekEndDate", SqlDbType.DateTime).Value = vdrCompanyWeek.dtmWeekEndDate;
                }

                if (vdrCompanyWeek.IsNull("dtmPayDate") == true)
                {
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vdrCompanyWeek.dtmPayDate;
                }

                // For example, a row whose lngFKCompanyWeekPreviousYear is null is sent as 0,
                // following the same zero-for-missing-foreign-key rule as "@lngFKCompany".
                if (vdrCompanyWeek.IsNull("lngFKCompanyWeekPreviousYear") == true)
                {
                    rcmd.Parameters.Add("@lngFKCompanyWeekPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompanyWeekPreviousYear", SqlDbType.Int).Value = vdrCompanyWeek.lngFKCompanyWeekPreviousYear;
                }
            }
            catch (SqlException exc)
            {
                blnIsSuccessful = false;
                // "throw (exc)" rethrows the same exception object but restarts its stack trace at
                // this method.
                throw (exc);
            }
            catch (Exception exc)
            {
                blnIsSuccessful = false;
                throw (exc);
            }
            return blnIsSuccessful;
        }//fcn setparameter

        /// <summary>
        /// Unlike the row overload, this one does no null substitution. If vobjCompanyWeek is null,
        /// the first property read throws NullReferenceException, which is rethrown.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, CompanyWeek vobjCompanyWeek, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnIsSuccessful = true; //used to store the state of this function 

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjCompanyWeek.lngPKCompanyWeek;
                }

                // The parameter names and order match the row overload, so either source can feed
                // the same command text.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjCompanyWeek.lngFKCompany;

                rcmd.Parameters.Add("@lngWeekNumber", SqlDbType.Int).Value = vobjCompanyWeek.lngWeekNumber;

                rcmd.Parameters.Add("@dtmWeekStartDate", SqlDbType.DateTime).Value = vobjCompanyWeek.dtmWeekStartDate;

                rcmd.Parameters.Add("@dtmWeekEndDate", SqlDbType.DateTime).Value = vobjCompanyWeek.dtmWeekEndDate;

                rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vobjCompanyWeek.dtmPayDate;

                rcmd.Parameters.Add("@lngFKCompanyWeekPreviousYear", SqlDbType.Int).Value = vobjCompanyWeek.lngFKCompanyWeekPreviousYear;
            }
            catch (SqlException exc)
            {
                blnIsSuccessful = false;
                throw (exc);
            }
            catch (Exception exc)
            {
                blnIsSuccessful = false;
                throw (exc);
            }
            // As in the row overload, reaching this line means true; failures leave only by
            // exception.
            return blnIsSuccessful;
        }//fcn setparameter
    //*********************************************************************************
    }//class
}
