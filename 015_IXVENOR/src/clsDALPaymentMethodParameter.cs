/*
 * Copies one payment record, from either a typed DataSet row or a list object, into the named
 * parameters of a SqlCommand that the caller has prepared. Both overloads add "@lngPK" only for an
 * update, then the invoice link, payment date, payment method value, notes and previous-year link
 * under fixed names that the command text must match. The row overload swaps null columns for 0,
 * an empty string or a shared default date; the object overload checks only the notes for null.
 */
using System;
using System.Data.SqlClient;
using System.Data.SqlTypes;

namespace IXVENOR
{
    class clsDALPaymentMethodParameter
    {
        /// <summary>
        /// Each column is tested with IsNull first because the typed row's property for a null
        /// column throws when read.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolReturn = true;

            try
            {
                // The key parameter exists only for updates, so for other operations the command
                // has one parameter fewer.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPaymentMethod.lngPKPaymentMethod;
                }
                if (vdrPaymentMethod.IsNull("lngFKInvoice") != true)
                {
                    rcmd.Parameters.Add("@lngFKInvoice", System.Data.SqlDbType.Int).Value = vdrPaymentMethod.lngFKInvoice;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKInvoice", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vdrPaymentMethod.IsNull("dtmPaymentDate") != true)
                {
                    rcmd.Parameters.Add("@dtmPaymentDate", System.Data.SqlDbType.DateTime).Value = vdrPaymentMethod.dtmPaymentDate;
                }
                else
                {
                    // A null payment date is replaced with the shared default date from
                    // clsDefaultColumnValues instead of DBNull, so the date parameter always
                    // carries a value.
                    rcmd.Parameters.Add("@dtmPaymentDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                if (vdrPaymentMethod.IsNull("lngenmPaymentMethod") != true)
                {
                    rcmd.Parameters.Add("@lngenmPaymentMethod", System.Data.SqlDbType.Int).Value = vdrPaymentMethod.lngenmPaymentMethod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPaymentMethod", System.Data.SqlDbType.Int).Value = 0;
                }
                // Null notes are sent as an empty string, which makes them the same as notes that
                // were left blank.
                if (vdrPaymentMethod.IsNull("strNotes") != true)
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = vdrPaymentMethod.strNotes;
                }
                else
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = "";
                }
                if (vdrPaymentMethod.IsNull("lngFKPaymentMethodPreviousYear") != true)
                {
                    rcmd.Parameters.Add("@lngFKPaymentMethodPreviousYear", System.Data.SqlDbType.Int).Value = vdrPaymentMethod.lngFKPaymentMethodPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPaymentMethodPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
            }
            catch (SqlException exc)
            {
                // The exception is rethrown right after the flag is cleared, so the method returns
                // true or throws.
                bolReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                bolReturn = false;
                throw exc;
            }
            return bolReturn;
        }
        /// <summary>
        /// Same parameter names and SQL types as the row overload, filled from the list object's
        /// fields instead.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolReturn = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPaymentMethod.lngPKPaymentMethod;
                }
                // The invoice link, date and method value go in as they are; nothing here replaces
                // a default date or a zero.
                rcmd.Parameters.Add("@lngFKInvoice", System.Data.SqlDbType.Int).Value = vobjPaymentMethod.lngFKInvoice;
                rcmd.Parameters.Add("@dtmPaymentDate", System.Data.SqlDbType.DateTime).Value = vobjPaymentMethod.dtmPaymentDate;
                rcmd.Parameters.Add("@lngenmPaymentMethod", System.Data.SqlDbType.Int).Value = vobjPaymentMethod.lngenmPaymentMethod;
                // Notes are the only field given a fallback: a null string becomes an empty
                // string.
                if (vobjPaymentMethod.strNotes != null)
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = vobjPaymentMethod.strNotes;
                }
                else
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = "";
                }
                // The previous-year link is added last, and its name must match the one the row
                // overload uses so either overload can serve the same command text.
                rcmd.Parameters.Add("@lngFKPaymentMethodPreviousYear", System.Data.SqlDbType.Int).Value = vobjPaymentMethod.lngFKPaymentMethodPreviousYear;
            }
            catch (SqlException exc)
            {
                bolReturn = false;
                throw exc;
            }
            catch (Exception exc)
            {
                bolReturn = false;
                throw exc;
            }
            return bolReturn;
        }

 
    }
}
