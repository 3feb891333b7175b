/*
 * Copies one pension-payment-due record into the parameters of a SqlCommand that the caller
 * supplies. The record comes either from a typed DataSet row or from a list object. Both overloads
 * add the same named parameters in the same order, and add @lngPK only for an Update operation, so
 * the caller's command text must use that set of names. Missing values go out as 0 for integer
 * parameters and as clsDefaultColumnValues.dtm_DEFAULT_VALUE for DateTime parameters, so no
 * parameter is ever sent as DBNull. Each call appends parameters, so a command that already holds
 * these names must have its Parameters cleared before the next call.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    internal class clsDALPensionPaymentDueParameter
    {
        /// <summary>
        /// Checks every column with IsNull by its string name before reading the typed property,
        /// because reading a null column through a typed DataSet row property throws
        /// StrongTypingException. Each string must match the DataTable's column name exactly.
        /// </summary>
        public bool SetParameter (ref SqlCommand rcmd, Datasets.Standard.dstPensionPaymentDue.tblPensionPaymentDueRow vdrPensionPaymentDue, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool retval = true;

            try
            {
                // Only Update binds the key. Any other enmSQLOperation value leaves @lngPK out, so
                // command text used for those operations must not reference it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read without an IsNull check, so a row passed for Update must
                    // have lngPKPensionPaymentDue set, or the typed property throws.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPensionPaymentDue.lngPKPensionPaymentDue;
                }

                // Example: a row whose lngFKGroup is DBNull sends 0, while a row holding 12 sends
                // 12; the database therefore sees 0, not NULL, for a missing group.
                if (vdrPensionPaymentDue.IsNull("lngFKGroup"))
                {
                    rcmd.Parameters.Add("@lngFKGroup", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKGroup", SqlDbType.Int).Value = vdrPensionPaymentDue.lngFKGroup;
                }

                if (vdrPensionPaymentDue.IsNull("lngenmPensionPayFrequency"))
                {
                    rcmd.Parameters.Add("@lngenmPensionPayFrequency", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPensionPayFrequency", SqlDbType.Int).Value = vdrPensionPaymentDue.lngenmPensionPayFrequency;
                }

                if (vdrPensionPaymentDue.IsNull("lngFKBeneficiary"))
                {
                    rcmd.Parameters.Add("@lngFKBeneficiary", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKBeneficiary", SqlDbType.Int).Value = vdrPensionPaymentDue.lngFKBeneficiary;
                }

                // A null date is replaced with dtm_DEFAULT_VALUE, so the stored column holds that
                // value instead of NULL, and readers must treat it as "no date".
                if (vdrPensionPaymentDue.IsNull("dtmPaymentDueDate"))
                {
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = vdrPensionPaymentDue.dtmPaymentDueDate;
                }

                if (vdrPensionPaymentDue.IsNull("lngTaxPeriod"))
                {
                    rcmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = vdrPensionPaymentDue.lngTaxPeriod;
                }

                if (vdrPensionPaymentDue.IsNull("dtmPRPStart"))
                {
                    rcmd.Parameters.Add("@dtmPRPStart", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPRPStart", SqlDbType.DateTime).Value = vdrPensionPaymentDue.dtmPRPStart;
                }

                if (vdrPensionPaymentDue.IsNull("dtmPRPEnd"))
                {
                    rcmd.Parameters.Add("@dtmPRPEnd", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPRPEnd", SqlDbType.DateTime).Value = vdrPensionPaymentDue.dtmPRPEnd;
                }

                // Like the other integer columns, a null status sends 0, so 0 in the table cannot
                // be told apart from a status that was never set.
                if (vdrPensionPaymentDue.IsNull("lngenmPaymentStatus"))
                {
                    rcmd.Parameters.Add("@lngenmPaymentStatus", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPaymentStatus", SqlDbType.Int).Value = vdrPensionPaymentDue.lngenmPaymentStatus;
                }

                if (vdrPensionPaymentDue.IsNull("lngFKPensionPaymentDuePreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKPensionPaymentDuePreviousYear", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionPaymentDuePreviousYear", SqlDbType.Int).Value = vdrPensionPaymentDue.lngFKPensionPaymentDuePreviousYear;
                }
            }
            catch (System.Data.SqlClient.SqlException excSQL)
            {
                // Both catch blocks rethrow, so the method returns true when every parameter was
                // added, and any failure reaches the caller as an exception.
                retval = false;
                throw excSQL;
            }
            catch (Exception exc)
            {
                retval = false;
                throw exc;
            }

            // Reached only when no exception was raised, so the value here is always true.
            return retval;
        }

        /// <summary>
        /// The list object has no null state, so 0 for integers and dtm_DEFAULT_VALUE for dates
        /// stand for "missing". Each test sends the same value in both branches: lngTaxPeriod 0
        /// sends 0 and 3 sends 3. The parameters therefore match what the row overload sends for
        /// the same data.
        /// </summary>
        public bool SetParameter (ref SqlCommand rcmd, IXVENOR.Lists.Table.PensionPaymentDue vobjPensionPaymentDue, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool retval = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is taken straight from the object; for Update it must already hold
                    // the primary key of the record to change.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjPensionPaymentDue.lngPKPensionPaymentDue;
                }

                if (vobjPensionPaymentDue.lngFKGroup == 0)
                {
                    rcmd.Parameters.Add("@lngFKGroup", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKGroup", SqlDbType.Int).Value = vobjPensionPaymentDue.lngFKGroup;
                }

                if (vobjPensionPaymentDue.lngenmPensionPayFrequency == 0)
                {
                    rcmd.Parameters.Add("@lngenmPensionPayFrequency", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPensionPayFrequency", SqlDbType.Int).Value = vobjPensionPaymentDue.lngenmPensionPayFrequency;
                }

                if (vobjPensionPaymentDue.lngFKBeneficiary == 0)
                {
                    rcmd.Parameters.Add("@lngFKBeneficiary", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKBeneficiary", SqlDbType.Int).Value = vobjPensionPaymentDue.lngFKBeneficiary;
                }

                // Dates are compared for equality with dtm_DEFAULT_VALUE; any other DateTime,
                // including DateTime.MinValue, goes out unchanged, which SQL Server's datetime
                // type may reject as out of range.
                if (vobjPensionPaymentDue.dtmPaymentDueDate == clsDefaultColumnValues.dtm_DEFAULT_VALUE)
                {
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = vobjPensionPaymentDue.dtmPaymentDueDate;
                }

                if (vobjPensionPaymentDue.lngTaxPeriod == 0)
                {
                    rcmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = vobjPensionPaymentDue.lngTaxPeriod;
                }

                if (vobjPensionPaymentDue.dtmPRPStart == clsDefaultColumnValues.dtm_DEFAULT_VALUE)
                {
                    rcmd.Parameters.Add("@dtmPRPStart", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPRPStart", SqlDbType.DateTime).Value = vobjPensionPaymentDue.dtmPRPStart;
                }

                if (vobjPensionPaymentDue.dtmPRPEnd == clsDefaultColumnValues.dtm_DEFAULT_VALUE)
                {
                    rcmd.Parameters.Add("@dtmPRPEnd", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; 
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPRPEnd", SqlDbType.DateTime).Value = vobjPensionPaymentDue.dtmPRPEnd;
                }

                if (vobjPensionPaymentDue.lngenmPaymentStatus == 0)
                {
                    rcmd.Parameters.Add("@lngenmPaymentStatus", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPaymentStatus", SqlDbType.Int).Value = vobjPensionPaymentDue.lngenmPaymentStatus;
                }

                // A 0 here, the same value sent for a null link in the row overload, means no
                // previous-year record is linked.
                if (vobjPensionPaymentDue.lngFKPensionPaymentDuePreviousYear == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionPaymentDuePreviousYear", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionPaymentDuePreviousYear", SqlDbType.Int).Value = vobjPensionPaymentDue.lngFKPensionPaymentDuePreviousYear;
                }
            }
            catch (System.Data.SqlClient.SqlException excSQL)
            {
                // As in the row overload, the exception is rethrown, so callers get true or an
                // exception, never false.
                retval = false;
                throw excSQL;
            }
            catch (Exception exc)
            {
                retval = false;
                throw exc;
            }

            return retval;
        }
    }
}
