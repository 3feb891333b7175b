/*
 * Copies the fields of one employee loan benefit-in-kind record into the parameter collection of a
 * caller's SqlCommand, so that an insert or update statement can run against them. There are two
 * overloads: one reads a typed dataset row and one reads an EmployeeLoanBenefitInKind object. Both
 * add @lngPK only for an update and then add the same twelve parameters, with the same names,
 * SqlDbTypes and order. The SQL text the caller attaches must use exactly these names. The method
 * only adds parameters; it never sets the command text or executes the command.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard;

/** @addtogroup IXVENOR
* @{
*/

namespace IXVENOR
{
    /******************************************************************************
    '* clsDALEmployeeLoanBenefitInKindParameter:
    '*
    '* Description:
    '* Database access layer to set the sql parameter for the update and insert command
    '* for the table genEmployeeLoanBenefitInKind.
    '*-----------------------------------------------------------------------------
    '*******************************************************************************/

    /// @ingroup IXVENOR        
    /// <summary>
    /// 1.0.0	Class to set the row data as sql command parameters
    /// </summary>

    internal class clsDALEmployeeLoanBenefitInKindParameter 
    {


        #region Parameter functions

        #region Dataset
        public bool SetParameter(ref SqlCommand rcmd, dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindRow vdrEmployeeLoanBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {
                // The key is needed only to target the existing row in an update. Other operations
                // add no @lngPK, so SQL for those must not reference it. The key column is read
                // without a null check, so on update the row must already carry its key.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEmployeeLoanBenefitInKind.lngPKEmployeeLoanBenefitInKind;
                }
                // IsNull takes the column name as a string. Each name here must match the dataset
                // table's column exactly, or DataRow.IsNull throws instead of returning false.
                if (vdrEmployeeLoanBenefitInKind.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrEmployeeLoanBenefitInKind.lngFKEmployee;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("lngNumberOfJointBorrowers"))
                {
                    rcmd.Parameters.Add("@lngNumberOfJointBorrowers", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngNumberOfJointBorrowers", SqlDbType.Int).Value = vdrEmployeeLoanBenefitInKind.lngNumberOfJointBorrowers;
                }
                // Amount columns are bound as SqlDbType.Float, which maps to a .NET double. The 0d
                // literal keeps the fallback value the same type as the property it replaces.
                if (vdrEmployeeLoanBenefitInKind.IsNull("dblAmountOutstandingAtStartOfYear"))
                {
                    rcmd.Parameters.Add("@dblAmountOutstandingAtStartOfYear", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAmountOutstandingAtStartOfYear", SqlDbType.Float).Value = vdrEmployeeLoanBenefitInKind.dblAmountOutstandingAtStartOfYear;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dblAmountOutstandingAtEndOfYear"))
                {
                    rcmd.Parameters.Add("@dblAmountOutstandingAtEndOfYear", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAmountOutstandingAtEndOfYear", SqlDbType.Float).Value = vdrEmployeeLoanBenefitInKind.dblAmountOutstandingAtEndOfYear;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dblMaximumAmountOutstanding"))
                {
                    rcmd.Parameters.Add("@dblMaximumAmountOutstanding", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaximumAmountOutstanding", SqlDbType.Float).Value = vdrEmployeeLoanBenefitInKind.dblMaximumAmountOutstanding;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dblInterestPaidInYear"))
                {
                    rcmd.Parameters.Add("@dblInterestPaidInYear", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblInterestPaidInYear", SqlDbType.Float).Value = vdrEmployeeLoanBenefitInKind.dblInterestPaidInYear;
                }
                // Date columns do not fall back to zero. They use the shared default value, so a
                // loan date missing from the row reaches the database as that default and not as
                // NULL.
                if (vdrEmployeeLoanBenefitInKind.IsNull("dtmDateLoanMade"))
                {
                    rcmd.Parameters.Add("@dtmDateLoanMade", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateLoanMade", SqlDbType.DateTime).Value = vdrEmployeeLoanBenefitInKind.dtmDateLoanMade;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dtmDateLoanDischarged"))
                {
                    rcmd.Parameters.Add("@dtmDateLoanDischarged", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateLoanDischarged", SqlDbType.DateTime).Value = vdrEmployeeLoanBenefitInKind.dtmDateLoanDischarged;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dblCashEquivalentOfLoan"))
                {
                    rcmd.Parameters.Add("@dblCashEquivalentOfLoan", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCashEquivalentOfLoan", SqlDbType.Float).Value = vdrEmployeeLoanBenefitInKind.dblCashEquivalentOfLoan;
                }
                // The audit columns dtmCreated and dtmModified are copied as they stand in the
                // row. Nothing here stamps the current time, so the caller must set them before
                // this call if they should change.
                if (vdrEmployeeLoanBenefitInKind.IsNull("dtmCreated"))
                {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrEmployeeLoanBenefitInKind.dtmCreated;
                }
                if (vdrEmployeeLoanBenefitInKind.IsNull("dtmModified"))
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vdrEmployeeLoanBenefitInKind.dtmModified;
                }
                // Link to the previous year's record of the same loan. A missing link is sent as
                // 0, so the SQL or the reader must treat 0 as no link.
                if (vdrEmployeeLoanBenefitInKind.IsNull("lngFKEmployeeLoanBenefitInKindPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKEmployeeLoanBenefitInKindPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployeeLoanBenefitInKindPreviousYear", SqlDbType.Int).Value = vdrEmployeeLoanBenefitInKind.lngFKEmployeeLoanBenefitInKindPreviousYear;
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // On success every parameter has been added. Any exception from the adds goes to the
            // caller, so the command may be left with only some of its parameters.
            return blnSuccess;
        }
        #endregion

        #region Object
        /// <summary>
        /// Object overload. Each property is copied straight into its parameter with no null or
        /// default substitution, so whatever the object holds is sent. The parameter names, types
        /// and order must stay in step with the dataset overload, so that one SQL text works for
        /// both.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, EmployeeLoanBenefitInKind vobjEmployeeLoanBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {
                // As in the row overload, only an update binds the primary key.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEmployeeLoanBenefitInKind.lngPKEmployeeLoanBenefitInKind;
                }
                // The Int parameters take the object's values as given. A zero foreign key is sent
                // as 0, the same value the row overload uses for a missing one.
                rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjEmployeeLoanBenefitInKind.lngFKEmployee;
                rcmd.Parameters.Add("@lngNumberOfJointBorrowers", SqlDbType.Int).Value = vobjEmployeeLoanBenefitInKind.lngNumberOfJointBorrowers;
                rcmd.Parameters.Add("@dblAmountOutstandingAtStartOfYear", SqlDbType.Float).Value = vobjEmployeeLoanBenefitInKind.dblAmountOutstandingAtStartOfYear;
                rcmd.Parameters.Add("@dblAmountOutstandingAtEndOfYear", SqlDbType.Float).Value = vobjEmployeeLoanBenefitInKind.dblAmountOutstandingAtEndOfYear;
                rcmd.Parameters.Add("@dblMaximumAmountOutstanding", SqlDbType.Float).Value = vobjEmployeeLoanBenefitInKind.dblMaximumAmountOutstanding;
                rcmd.Parameters.Add("@dblInterestPaidInYear", SqlDbType.Float).Value = vobjEmployeeLoanBenefitInKind.dblInterestPaidInYear;
                // Dates are bound as SqlDbType.DateTime. SqlClient rejects a .NET DateTime earlier
                // than the SQL Server datetime minimum when the command runs, so an unset date on
                // the object fails at execution, not here.
                rcmd.Parameters.Add("@dtmDateLoanMade", SqlDbType.DateTime).Value = vobjEmployeeLoanBenefitInKind.dtmDateLoanMade;
                rcmd.Parameters.Add("@dtmDateLoanDischarged", SqlDbType.DateTime).Value = vobjEmployeeLoanBenefitInKind.dtmDateLoanDischarged;
                rcmd.Parameters.Add("@dblCashEquivalentOfLoan", SqlDbType.Float).Value = vobjEmployeeLoanBenefitInKind.dblCashEquivalentOfLoan;
                rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vobjEmployeeLoanBenefitInKind.dtmCreated;
                rcmd.Parameters.Add("@dtmModified", SqlDbType.DateTime).Value = vobjEmployeeLoanBenefitInKind.dtmModified;
                // This is the last of the twelve shared parameters. A new column must be added to
                // both overloads, and to the caller's SQL, with the same name and type.
                rcmd.Parameters.Add("@lngFKEmployeeLoanBenefitInKindPreviousYear", SqlDbType.Int).Value = vobjEmployeeLoanBenefitInKind.lngFKEmployeeLoanBenefitInKindPreviousYear;
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // Returns after every parameter has been added. Exceptions from the adds are passed on
            // to the caller as in the row overload.
            return blnSuccess;
        }
        #endregion

        #endregion
    }
}
