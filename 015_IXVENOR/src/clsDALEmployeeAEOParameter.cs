/*
 * Binds the columns of one employee AEO record as parameters on a SqlCommand, taking the values
 * either from a typed dataset row or from an EmployeeAEO list object. Both overloads add the same
 * parameter names with the same SQL types in the same order. The key parameter @lngPK is added
 * only when the operation is Update, so other operations get the data columns without a key. The
 * row overload swaps each null column for a fixed fallback, while the object overload passes
 * values through as they are, except that its two strings turn null into empty.
 */
using System.Data.SqlClient;
using System;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Holds no fields, so one instance can serve any number of commands. The two overloads must
    /// stay in step: a column added or renamed in one needs the same change in the other, or
    /// commands built from rows and from objects will carry different parameters.
    /// </summary>
    class clsDALEmployeeAEOParameter
    {
        /* TABLE STRUCTURE START */
        public bool SetParameter(ref SqlCommand rcmd, dstEmployeeAEO.tblEmployeeAEORow vdrEmployeeAEO, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Each call appends to rcmd.Parameters rather than replacing entries already there.
            // The method returns true when every parameter is added; any failure reaches the
            // caller as an exception, not as a false result.
            Boolean blnSuccess = true;
            try
            {
                // For operations other than Update, no @lngPK parameter is added, so a command run
                // with those operations gets only the data columns.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read without an IsNull check, unlike every other column in this
                    // overload, so on Update the row must carry lngPKEmployeeAEO.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeAEO.lngPKEmployeeAEO;
                }

                // IsNull is checked by column name before the typed property is read, because the
                // property returns a plain int and has no way to hold a null. For example, a row
                // with no lngFKEmployee sends @lngFKEmployee = 0.
                if (vdrEmployeeAEO.IsNull("lngFKEmployee") == true)
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeAEO.lngFKEmployee;
                }

                // Same rule as the employee key: a missing lngFKLUAEO is sent as 0, not as a
                // database null.
                if (vdrEmployeeAEO.IsNull("lngFKLUAEO") == true)
                {
                    rcmd.Parameters.Add("@lngFKLUAEO", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUAEO", System.Data.SqlDbType.Int).Value = vdrEmployeeAEO.lngFKLUAEO;
                }

                // Float parameters get the double literal 0d as their fallback, which matches
                // SqlDbType.Float, a double-precision type.
                if (vdrEmployeeAEO.IsNull("dblValue") == true)
                {
                    rcmd.Parameters.Add("@dblValue", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblValue", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblValue;
                }

                // The four loan columns, current and BF amounts and deductions, each fall back to
                // 0d on their own. A row may therefore have some of these columns filled and
                // others zeroed.
                if (vdrEmployeeAEO.IsNull("dblLoanAmount") == true)
                {
                    rcmd.Parameters.Add("@dblLoanAmount", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblLoanAmount", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblLoanAmount;
                }

                if (vdrEmployeeAEO.IsNull("dblBFLoanAmount") == true)
                {
                    rcmd.Parameters.Add("@dblBFLoanAmount", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFLoanAmount", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblBFLoanAmount;
                }

                if (vdrEmployeeAEO.IsNull("dblLoanDeduction") == true)
                {
                    rcmd.Parameters.Add("@dblLoanDeduction", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblLoanDeduction", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblLoanDeduction;
                }

                if (vdrEmployeeAEO.IsNull("dblBFLoanDeduction") == true)
                {
                    rcmd.Parameters.Add("@dblBFLoanDeduction", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFLoanDeduction", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblBFLoanDeduction;
                }

                // A null date is replaced by clsDefaultColumnValues.dtm_DEFAULT_VALUE rather than
                // DBNull, so the stored column holds that shared default, not a null. Readers of
                // the table must compare against the same constant to detect an unset date.
                if (vdrEmployeeAEO.IsNull("dtmRBStartDate") == true)
                {
                    rcmd.Parameters.Add("@dtmRBStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmRBStartDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAEO.dtmRBStartDate;
                }

                // A null string is sent as "". NVarChar is given no size here, so the parameter
                // takes its size from the length of the value it is given.
                if (vdrEmployeeAEO.IsNull("strAEOReferenceNumber") == true)
                {
                    rcmd.Parameters.Add("@strAEOReferenceNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAEOReferenceNumber", System.Data.SqlDbType.NVarChar).Value = vdrEmployeeAEO.strAEOReferenceNumber;
                }

                // Issue date, received date and finish date below all use the same default-date
                // fallback as dtmRBStartDate.
                if (vdrEmployeeAEO.IsNull("dtmAEODateOfIssue") == true)
                {
                    rcmd.Parameters.Add("@dtmAEODateOfIssue", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAEODateOfIssue", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAEO.dtmAEODateOfIssue;
                }

                if (vdrEmployeeAEO.IsNull("dtmAEODateReceived") == true)
                {
                    rcmd.Parameters.Add("@dtmAEODateReceived", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmAEODateReceived", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAEO.dtmAEODateReceived;
                }

                if (vdrEmployeeAEO.IsNull("dtmFinishDate") == true)
                {
                    rcmd.Parameters.Add("@dtmFinishDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmFinishDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeAEO.dtmFinishDate;
                }

                // Same empty-string fallback as strAEOReferenceNumber. The column name is spelled
                // AOE here and must match the stored procedure or SQL text exactly.
                if (vdrEmployeeAEO.IsNull("strAOEIssuingBodyReference") == true)
                {
                    rcmd.Parameters.Add("@strAOEIssuingBodyReference", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAOEIssuingBodyReference", System.Data.SqlDbType.NVarChar).Value = vdrEmployeeAEO.strAOEIssuingBodyReference;
                }

                // Bit flags fall back to false when null, so an unset flag cannot be told apart
                // from one that was explicitly cleared.
                if (vdrEmployeeAEO.IsNull("blnAEOApplyAdminCharge") == true)
                {
                    rcmd.Parameters.Add("@blnAEOApplyAdminCharge", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAEOApplyAdminCharge", System.Data.SqlDbType.Bit).Value = vdrEmployeeAEO.blnAEOApplyAdminCharge;
                }

                if (vdrEmployeeAEO.IsNull("dblProtectedEarnings") == true)
                {
                    rcmd.Parameters.Add("@dblProtectedEarnings", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblProtectedEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeAEO.dblProtectedEarnings;
                }

                if (vdrEmployeeAEO.IsNull("blnPaymentsFinished") == true)
                {
                    rcmd.Parameters.Add("@blnPaymentsFinished", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnPaymentsFinished", System.Data.SqlDbType.Bit).Value = vdrEmployeeAEO.blnPaymentsFinished;
                }

                if (vdrEmployeeAEO.IsNull("blnCAOEARequired") == true)
                {
                    rcmd.Parameters.Add("@blnCAOEARequired", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCAOEARequired", System.Data.SqlDbType.Bit).Value = vdrEmployeeAEO.blnCAOEARequired;
                }

                // A missing previous-year link is sent as 0, the same as the other foreign keys.
                if (vdrEmployeeAEO.IsNull("lngFKEmployeeAEOPreviousYear") == true)
                {
                    rcmd.Parameters.Add("@lngFKEmployeeAEOPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployeeAEOPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeAEO.lngFKEmployeeAEOPreviousYear;
                }

            }

            catch (SqlException objSQLEx)
            {
                // Rethrows so the caller sees the SQL error. In that case the return below is
                // never reached.
                blnSuccess = false;
                throw objSQLEx;
            }
            catch (Exception objEx)
            {
                blnSuccess = false;
                throw objEx;
            }
            // Reached only when all parameters were added without an exception.
            return blnSuccess;
        }
        /* TABLE STRUCTURE END */

        /* LIST CLASS STRUCTURE START */
        public bool SetParameter(ref SqlCommand rcmd, EmployeeAEO vobjEmployeeAEO, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Object overload. The object's numeric, date and flag members are bound without null
            // checks, so whatever they hold is sent, including type defaults. Only the two string
            // members are guarded.
            Boolean blnSuccess = true;
            try
            {
                // Follows the same Update-only key rule as the row overload, so both overloads
                // give matching parameter sets for the same operation.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeAEO.lngPKEmployeeAEO;
                }

                // Unlike the row overload, there is no mapping from a missing value to 0. The
                // object's current value is sent as it stands.
                rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeAEO.lngFKEmployee;

                rcmd.Parameters.Add("@lngFKLUAEO", System.Data.SqlDbType.Int).Value = vobjEmployeeAEO.lngFKLUAEO;

                rcmd.Parameters.Add("@dblValue", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblValue;

                rcmd.Parameters.Add("@dblLoanAmount", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblLoanAmount;

                rcmd.Parameters.Add("@dblBFLoanAmount", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblBFLoanAmount;

                rcmd.Parameters.Add("@dblLoanDeduction", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblLoanDeduction;

                rcmd.Parameters.Add("@dblBFLoanDeduction", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblBFLoanDeduction;

                // Dates go to SqlDbType.DateTime unchanged, with no default substitution. Each
                // date must already fall within the SQL Server datetime range, or the command will
                // fail when it runs.
                rcmd.Parameters.Add("@dtmRBStartDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAEO.dtmRBStartDate;

                // A null reference becomes "", matching what the row overload sends for a null
                // column.
                if (vobjEmployeeAEO.strAEOReferenceNumber == null)
                {
                    rcmd.Parameters.Add("@strAEOReferenceNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAEOReferenceNumber", System.Data.SqlDbType.NVarChar).Value = vobjEmployeeAEO.strAEOReferenceNumber;
                }

                rcmd.Parameters.Add("@dtmAEODateOfIssue", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAEO.dtmAEODateOfIssue;

                rcmd.Parameters.Add("@dtmAEODateReceived", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAEO.dtmAEODateReceived;

                rcmd.Parameters.Add("@dtmFinishDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeAEO.dtmFinishDate;

                // Same null-to-empty rule as strAEOReferenceNumber, and under the same AOE-spelled
                // parameter name.
                if (vobjEmployeeAEO.strAOEIssuingBodyReference == null)
                {
                    rcmd.Parameters.Add("@strAOEIssuingBodyReference", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAOEIssuingBodyReference", System.Data.SqlDbType.NVarChar).Value = vobjEmployeeAEO.strAOEIssuingBodyReference;
                }

                rcmd.Parameters.Add("@blnAEOApplyAdminCharge", System.Data.SqlDbType.Bit).Value = vobjEmployeeAEO.blnAEOApplyAdminCharge;

                rcmd.Parameters.Add("@dblProtectedEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeAEO.dblProtectedEarnings;

                rcmd.Parameters.Add("@blnPaymentsFinished", System.Data.SqlDbType.Bit).Value = vobjEmployeeAEO.blnPaymentsFinished;

                rcmd.Parameters.Add("@blnCAOEARequired", System.Data.SqlDbType.Bit).Value = vobjEmployeeAEO.blnCAOEARequired;

                // Last parameter, in the same position as in the row overload, so both overloads
                // produce the same parameter order.
                rcmd.Parameters.Add("@lngFKEmployeeAEOPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeAEO.lngFKEmployeeAEOPreviousYear;

            }

            catch (SqlException objSQLEx)
            {
                // Rethrows so the caller sees the SQL error. In that case the return below is
                // never reached.
                blnSuccess = false;
                throw objSQLEx;
            }
            catch (Exception objEx)
            {
                blnSuccess = false;
                throw objEx;
            }
            // Reached only when every parameter was added without an exception.
            return blnSuccess;
        }
        /* LIST CLASS STRUCTURE END */
    }
}
