/*
 * Fills a SqlCommand's parameters from one P46 expat declaration record so that a stored procedure
 * can save it. One overload reads a typed dataset row and tests each column for DBNull. The other
 * reads a P46ExPatDeclaration object and tests each member against null. Both add the same names
 * in the same order. An update puts @lngPK first, and other operations leave it out. Each absent
 * value gets a default set by its SQL type: 0 for Int, false for Bit, an empty string for VarChar,
 * and clsDefaultColumnValues.dtm_DEFAULT_VALUE for DateTime.
 */
using System;
using System.Data.SqlClient;
using System.Data;

using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Class to Handle the Parametre Setting of Stored Procedures
    /// </summary>
    class clsDALP46ExPatDeclarationParameter
    {
        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vdrP46ExPatDeclaration">Reference to tblP46ExPatDeclarationRow Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, dstP46ExPatDeclaration.tblP46ExPatDeclarationRow vdrP46ExPatDeclaration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Only ever returned as true, because both catch blocks rethrow instead of falling
            // through to the return.
            Boolean bOK = true;

            // An update adds eleven parameters (the key plus ten columns) and an insert adds ten.
            // For example, an update of a row whose lngFKEmployee is DBNull sends @lngPK,
            // @lngFKEmployee = 0 and then the other nine columns.
            try
            {

                // The key is added only for an update, where it identifies the declaration to
                // change.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrP46ExPatDeclaration.lngPKP46ExPatDeclaration;

                // A DBNull employee key is sent as 0, so a missing employee and a key of 0 look
                // the same to the procedure.
                if (!vdrP46ExPatDeclaration.IsNull("lngFKEmployee"))
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrP46ExPatDeclaration.lngFKEmployee;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;

                // Each of the three Bit flags defaults to false when DBNull, so an unset flag is
                // stored as an explicit no.
                if (!vdrP46ExPatDeclaration.IsNull("blnEUCommonWealthCitizen"))
                    rcmd.Parameters.Add("@blnEUCommonWealthCitizen", SqlDbType.Bit).Value = vdrP46ExPatDeclaration.blnEUCommonWealthCitizen;
                else
                    rcmd.Parameters.Add("@blnEUCommonWealthCitizen", SqlDbType.Bit).Value = false;

                // Text columns in this class are typed VarChar, not NVarChar, and default to an
                // empty string instead of NULL.
                if (!vdrP46ExPatDeclaration.IsNull("strStatement"))
                    rcmd.Parameters.Add("@strStatement", SqlDbType.VarChar).Value = vdrP46ExPatDeclaration.strStatement;
                else
                    rcmd.Parameters.Add("@strStatement", SqlDbType.VarChar).Value = "";

                if (!vdrP46ExPatDeclaration.IsNull("blnSLoan"))
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = vdrP46ExPatDeclaration.blnSLoan;
                else
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = false;

                if (!vdrP46ExPatDeclaration.IsNull("blnEPM6Scheme"))
                    rcmd.Parameters.Add("@blnEPM6Scheme", SqlDbType.Bit).Value = vdrP46ExPatDeclaration.blnEPM6Scheme;
                else
                    rcmd.Parameters.Add("@blnEPM6Scheme", SqlDbType.Bit).Value = false;

                // A DBNull start date is replaced by the shared default date constant rather than
                // being sent as NULL.
                if (!vdrP46ExPatDeclaration.IsNull("dtmStartDate"))
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vdrP46ExPatDeclaration.dtmStartDate;
                else
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                // Status, error and correlation ID all follow the same rule: the value when
                // present, otherwise an empty string.
                if (!vdrP46ExPatDeclaration.IsNull("strP46ExPatStatus"))
                    rcmd.Parameters.Add("@strP46ExPatStatus", SqlDbType.VarChar).Value = vdrP46ExPatDeclaration.strP46ExPatStatus;
                else
                    rcmd.Parameters.Add("@strP46ExPatStatus", SqlDbType.VarChar).Value = "";

                if (!vdrP46ExPatDeclaration.IsNull("strP46ExPatError"))
                    rcmd.Parameters.Add("@strP46ExPatError", SqlDbType.VarChar).Value = vdrP46ExPatDeclaration.strP46ExPatError;
                else
                    rcmd.Parameters.Add("@strP46ExPatError", SqlDbType.VarChar).Value = "";

                if (!vdrP46ExPatDeclaration.IsNull("strP46ExPatCorrelationID"))
                    rcmd.Parameters.Add("@strP46ExPatCorrelationID", SqlDbType.VarChar).Value = vdrP46ExPatDeclaration.strP46ExPatCorrelationID;
                else
                    rcmd.Parameters.Add("@strP46ExPatCorrelationID", SqlDbType.VarChar).Value = "";

                // A missing link to the previous year's declaration is sent as 0.
                if (!vdrP46ExPatDeclaration.IsNull("lngFKP46ExPatDeclarationPreviousYear"))
                    rcmd.Parameters.Add("@lngFKP46ExPatDeclarationPreviousYear", SqlDbType.Int).Value = vdrP46ExPatDeclaration.lngFKP46ExPatDeclarationPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKP46ExPatDeclarationPreviousYear", SqlDbType.Int).Value = 0;

            }
            catch (SqlException e)
            {
                // Database errors are rethrown, so the caller sees the exception rather than a
                // false result.
                bOK = false;
                throw e;
            }
            catch (Exception e)
            {
                // Any other exception, such as one from a typed-row property, is also rethrown.
                bOK = false;
                throw e;
            }
            // Reached only after all parameters were added.
            return bOK;
        }

        /// <summary>
        /// Sets all Parameters for Stored Prozedure
        /// </summary>
        /// <param name="rcmd">Reference to SQLCommand Object</param>
        /// <param name="vobjP46ExPatDeclaration">Reference to P46ExPatDeclaration Object</param>
        /// <param name="venmSQLOperation">SQL Action for Stored Prozedure (Insert or Update)</param>
        /// <returns>
        /// True, if setting of parameters was successful
        /// False, if setting of parameters was NOT successful
        /// </returns>
        public bool SetParameter(ref SqlCommand rcmd, P46ExPatDeclaration vobjP46ExPatDeclaration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Builds the same parameter set as the row overload, but from object members, with
            // null in place of DBNull as the test for a missing value.
            Boolean bOK = true;

            try
            {

                // As in the row overload, @lngPK is added only for an update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjP46ExPatDeclaration.lngPKP46ExPatDeclaration;

                // The null test decides between the member's value and 0, matching the row
                // overload's default for a missing employee.
                if (vobjP46ExPatDeclaration.lngFKEmployee != null)
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjP46ExPatDeclaration.lngFKEmployee;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;

                // Bit flags fall back to false when the member is null, giving the same result as
                // a DBNull column in the row overload.
                if (vobjP46ExPatDeclaration.blnEUCommonWealthCitizen != null)
                    rcmd.Parameters.Add("@blnEUCommonWealthCitizen", SqlDbType.Bit).Value = vobjP46ExPatDeclaration.blnEUCommonWealthCitizen;
                else
                    rcmd.Parameters.Add("@blnEUCommonWealthCitizen", SqlDbType.Bit).Value = false;

                if (vobjP46ExPatDeclaration.strStatement != null)
                    rcmd.Parameters.Add("@strStatement", SqlDbType.VarChar).Value = vobjP46ExPatDeclaration.strStatement;
                else
                    rcmd.Parameters.Add("@strStatement", SqlDbType.VarChar).Value = "";

                if (vobjP46ExPatDeclaration.blnSLoan != null)
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = vobjP46ExPatDeclaration.blnSLoan;
                else
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = false;

                if (vobjP46ExPatDeclaration.blnEPM6Scheme != null)
                    rcmd.Parameters.Add("@blnEPM6Scheme", SqlDbType.Bit).Value = vobjP46ExPatDeclaration.blnEPM6Scheme;
                else
                    rcmd.Parameters.Add("@blnEPM6Scheme", SqlDbType.Bit).Value = false;

                // A null start date is replaced by clsDefaultColumnValues.dtm_DEFAULT_VALUE, the
                // same default the row overload uses.
                if (vobjP46ExPatDeclaration.dtmStartDate != null)
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vobjP46ExPatDeclaration.dtmStartDate;
                else
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                if (vobjP46ExPatDeclaration.strP46ExPatStatus != null)
                    rcmd.Parameters.Add("@strP46ExPatStatus", SqlDbType.VarChar).Value = vobjP46ExPatDeclaration.strP46ExPatStatus;
                else
                    rcmd.Parameters.Add("@strP46ExPatStatus", SqlDbType.VarChar).Value = "";

                if (vobjP46ExPatDeclaration.strP46ExPatError != null)
                    rcmd.Parameters.Add("@strP46ExPatError", SqlDbType.VarChar).Value = vobjP46ExPatDeclaration.strP46ExPatError;
                else
                    rcmd.Parameters.Add("@strP46ExPatError", SqlDbType.VarChar).Value = "";

                if (vobjP46ExPatDeclaration.strP46ExPatCorrelationID != null)
                    rcmd.Parameters.Add("@strP46ExPatCorrelationID", SqlDbType.VarChar).Value = vobjP46ExPatDeclaration.strP46ExPatCorrelationID;
                else
                    rcmd.Parameters.Add("@strP46ExPatCorrelationID", SqlDbType.VarChar).Value = "";

                // A null previous-year link becomes 0, the last of the ten column parameters.
                if (vobjP46ExPatDeclaration.lngFKP46ExPatDeclarationPreviousYear != null)
                    rcmd.Parameters.Add("@lngFKP46ExPatDeclarationPreviousYear", SqlDbType.Int).Value = vobjP46ExPatDeclaration.lngFKP46ExPatDeclarationPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKP46ExPatDeclarationPreviousYear", SqlDbType.Int).Value = 0;

            }
            catch (SqlException e)
            {
                // Exceptions propagate to the caller in both catch blocks.
                bOK = false;
                throw e;
            }
            catch (Exception e)
            {
                bOK = false;
                throw e;
            }
            // True here means every parameter was appended to rcmd.
            return bOK;
        }
    }
}
