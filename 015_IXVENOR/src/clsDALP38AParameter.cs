/*
 * Fills a SqlCommand's parameter collection from one P38A record so the caller can run an insert
 * or update with it. Two overloads take the record either as a typed dataset row or as an
 * IXVENOR.Lists.Table.P38A object. Both add the same parameter names in the same order, with
 * @lngPK first and only for Update. In the row overload, null columns become an empty string, zero
 * or clsDefaultColumnValues.dtm_DEFAULT_VALUE instead of DBNull. Parameters are appended to
 * whatever rcmd already holds.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Exposes the methods to set the Parameters in the SQL command objects
    /// </summary>
    internal class clsDALP38AParameter
    {

        /// <summary>
        /// Sets the parameters in the SQL command object for P38A
        /// </summary>
        /// <param name="rcmd">Reference to a SQL command object</param>
        /// <param name="vdrP38A">A data row, from the P38A table, containing the data</param>
        /// <param name="venmSQLOperation">Type of SQL operation, i.e. INSERT, UPDATE, DELETE</param>        
        public bool SetParameter(ref SqlCommand rcmd, dstP38A.tblP38ARow vdrP38A, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Stays true unless an exception occurs, and every exception is rethrown, so a caller
            // sees either true or an exception.
            bool lresult = true;

            try
            {

                // Any operation other than Update leaves out the key, so command text for those
                // operations must not reference @lngPK.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read without the IsNull check used for the columns below.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrP38A.lngPKP38A;
                }

                // IsNull is checked by column name before the typed property is read, because a
                // generated typed row property throws when the column holds DBNull. Example: a row
                // with no company gives @lngFKCompany = 0.
                if (vdrP38A.IsNull("lngFKCompany")) { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrP38A.lngFKCompany; }

                // A null string column is sent as an empty string, so the stored value is ""
                // rather than SQL NULL. With no size given, ADO.NET infers the NVarChar length
                // from the value.
                if (vdrP38A.IsNull("strSurname")) { rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vdrP38A.strSurname; }

                if (vdrP38A.IsNull("strForenames")) { rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vdrP38A.strForenames; }

                if (vdrP38A.IsNull("strAddress1")) { rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vdrP38A.strAddress1; }

                if (vdrP38A.IsNull("strAddress2")) { rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vdrP38A.strAddress2; }

                if (vdrP38A.IsNull("strAddress3")) { rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vdrP38A.strAddress3; }

                if (vdrP38A.IsNull("strAddress4")) { rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vdrP38A.strAddress4; }

                if (vdrP38A.IsNull("strPostcode")) { rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vdrP38A.strPostcode; }

                if (vdrP38A.IsNull("strCountry")) { rcmd.Parameters.Add("@strCountry", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strCountry", SqlDbType.NVarChar).Value = vdrP38A.strCountry; }

                if (vdrP38A.IsNull("strNINumber")) { rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vdrP38A.strNINumber; }

                if (vdrP38A.IsNull("strWorkType")) { rcmd.Parameters.Add("@strWorkType", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strWorkType", SqlDbType.NVarChar).Value = vdrP38A.strWorkType; }

                // A missing date is replaced by the shared dtm_DEFAULT_VALUE, so both date
                // parameters always carry a date rather than DBNull.
                if (vdrP38A.IsNull("dtmStartDate")) { rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; }
                else { rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vdrP38A.dtmStartDate; }

                if (vdrP38A.IsNull("dtmEndDate")) { rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; }
                else { rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = vdrP38A.dtmEndDate; }

                // The 0d literal keeps the boxed value a double to match SqlDbType.Float.
                if (vdrP38A.IsNull("dblTotalPay")) { rcmd.Parameters.Add("@dblTotalPay", SqlDbType.Float).Value = 0d; }
                else { rcmd.Parameters.Add("@dblTotalPay", SqlDbType.Float).Value = vdrP38A.dblTotalPay; }

                if (vdrP38A.IsNull("strSection")) { rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = vdrP38A.strSection; }

                // Both link columns fall back to 0, the same substitute used for the company key.
                if (vdrP38A.IsNull("lngFKP38ACorrelationID")) { rcmd.Parameters.Add("@lngFKP38ACorrelationID", SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKP38ACorrelationID", SqlDbType.Int).Value = vdrP38A.lngFKP38ACorrelationID; }

                if (vdrP38A.IsNull("lngFKP38APreviousYear")) { rcmd.Parameters.Add("@lngFKP38APreviousYear", SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKP38APreviousYear", SqlDbType.Int).Value = vdrP38A.lngFKP38APreviousYear; }


            }
            catch (SqlException lex)
            {
                // A failure partway through leaves the parameters added so far on rcmd, so the
                // command should not be reused after an exception.
                lresult = false;
                throw lex;
            }
            catch (Exception lex)
            {
                lresult = false;
                throw lex;
            }


            // Reached only when every parameter was added.
            return lresult;
        }        /// <summary>
                 /// Sets the parameters in the SQL command object for P38A
                 /// </summary>
                 /// <param name="rcmd">Reference to a SQL command object</param>
                 /// <param name="venmSQLOperation">Type of SQL operation, i.e. INSERT, UPDATE, DELETE</param>        
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.P38A vobjP38A, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Same result contract as the row overload: true, or the exception is rethrown.
            bool lresult = true;

            try
            {

                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // @lngPK is added first in both overloads, so positional consumers of the
                    // collection see the same order.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjP38A.lngPKP38A;
                }

                // Copied straight from the object, whereas the row overload maps a missing company
                // to 0.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjP38A.lngFKCompany;

                // Only null strings are replaced with an empty string, and an already empty value
                // passes through unchanged. Both cases reach the database as "".
                if (vobjP38A.strSurname == null) { rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vobjP38A.strSurname; }

                if (vobjP38A.strForenames == null) { rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vobjP38A.strForenames; }

                if (vobjP38A.strAddress1 == null) { rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vobjP38A.strAddress1; }

                if (vobjP38A.strAddress2 == null) { rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vobjP38A.strAddress2; }

                if (vobjP38A.strAddress3 == null) { rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vobjP38A.strAddress3; }

                if (vobjP38A.strAddress4 == null) { rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vobjP38A.strAddress4; }

                if (vobjP38A.strPostcode == null) { rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vobjP38A.strPostcode; }

                if (vobjP38A.strCountry == null) { rcmd.Parameters.Add("@strCountry", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strCountry", SqlDbType.NVarChar).Value = vobjP38A.strCountry; }

                if (vobjP38A.strNINumber == null) { rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vobjP38A.strNINumber; }

                if (vobjP38A.strWorkType == null) { rcmd.Parameters.Add("@strWorkType", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strWorkType", SqlDbType.NVarChar).Value = vobjP38A.strWorkType; }

                // Unlike the row overload, dates get no dtm_DEFAULT_VALUE substitution. A value
                // outside SQL Server's datetime range, which starts in 1753, makes the command
                // fail when it runs.
                rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vobjP38A.dtmStartDate;

                rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = vobjP38A.dtmEndDate;

                // Passed as stored, with no substitution.
                rcmd.Parameters.Add("@dblTotalPay", SqlDbType.Float).Value = vobjP38A.dblTotalPay;

                // Same null-to-empty rule as the other string fields.
                if (vobjP38A.strSection == null) { rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strSection", SqlDbType.NVarChar).Value = vobjP38A.strSection; }

                // Both link ids are copied directly, in the same position as in the row overload.
                rcmd.Parameters.Add("@lngFKP38ACorrelationID", SqlDbType.Int).Value = vobjP38A.lngFKP38ACorrelationID;

                rcmd.Parameters.Add("@lngFKP38APreviousYear", SqlDbType.Int).Value = vobjP38A.lngFKP38APreviousYear;


            }
            catch (SqlException lex)
            {
                // As in the row overload, parameters added before the failure remain on rcmd.
                lresult = false;
                throw lex;
            }
            catch (Exception lex)
            {
                lresult = false;
                throw lex;
            }


            // Reached only when all parameters were added.
            return lresult;
        }
    }
}
