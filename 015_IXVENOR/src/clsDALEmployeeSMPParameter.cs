/*
 * Fills a SqlCommand's parameter collection with one employee SMP record, taken either from a
 * typed dataset row or from a list object. Both overloads add the same fifteen named parameters in
 * the same order. When the operation is Update, they first add "@lngPK" holding the record's
 * primary key. The row overload replaces null columns with fixed defaults (zero, false or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE), while the object overload copies each property as it
 * stands. The caller owns the command and its SQL text. Each call appends to the collection, so
 * calling twice on one command adds every name a second time.
 */
using IXVENOR.Datasets.Standard.dstEmployeeSMPTableAdapters;
using System;
using System.Data.SqlClient;

namespace IXVENOR
{
    // ====================================================================================================
    // Class       : clsDALEmployeeSMPParameter.cs
    // Description : Sets the parameters for use in the clsDALEmployeeSMP data acess layer.
    // ====================================================================================================
    internal class clsDALEmployeeSMPParameter
    {
        /// <summary>
        /// Builds the parameters from a dataset row. The result is true when every parameter has
        /// been added; if anything fails the exception is rethrown, so a caller either gets true or
        /// an exception.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstEmployeeSMP.tblEmployeeSMPRow vdrEmployeeSMP,
                                 clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Success flag returned at the end; it is set false only on paths that then rethrow.
            bool tokay = true;

            // Any failure while reading the row or adding a parameter lands in the catch blocks
            // below.
            try
            {
                // For update, overwrite the parameter value with the PK (since we needed to preserve this in the dstXXX.
                // for the update method on the TableAdapterQueryCommon)
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeSMP.lngPKEmployeeSMP;

                // Check for blanks; if found, assign the value outlined in clsDefaultColumnValues.cs
                if (vdrEmployeeSMP.IsNull("lngFKEmployee"))
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeSMP.lngFKEmployee;

                // Each column is tested with IsNull before its typed property is read, because a
                // typed dataset property throws StrongTypingException when the column holds
                // DBNull. The string must match the column name exactly, or IsNull throws an
                // ArgumentException.
                if (vdrEmployeeSMP.IsNull("dtmExpectedDate"))
                    rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmExpectedDate;

                // A null actual date is sent as the shared default date rather than DBNull. For
                // example, a record with only an expected date still supplies a DateTime value for
                // "@dtmActualDate".
                if (vdrEmployeeSMP.IsNull("dtmActualDate"))
                    rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmActualDate;

                // A null bit column becomes false, so the database never receives a null for
                // "@blnStillBirth".
                if (vdrEmployeeSMP.IsNull("blnStillBirth"))
                    rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = false;
                else
                    rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = vdrEmployeeSMP.blnStillBirth;

                // Same date substitution as above: a null dtmPRIstart is sent as
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE.
                if (vdrEmployeeSMP.IsNull("dtmPRIstart"))
                    rcmd.Parameters.Add("@dtmPRIstart", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmPRIstart", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmPRIstart;

                // A null notified leave start is also sent as the default date, not left empty.
                if (vdrEmployeeSMP.IsNull("dtmNotifiedLeaveStart"))
                    rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmNotifiedLeaveStart;

                // A null dtmSMPStop follows the same default-date rule.
                if (vdrEmployeeSMP.IsNull("dtmSMPStop"))
                    rcmd.Parameters.Add("@dtmSMPStop", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmSMPStop", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmSMPStop;

                // SqlDbType.Float maps to a .NET double, so the default is written as 0.0.
                if (vdrEmployeeSMP.IsNull("dblMAPaid"))
                    rcmd.Parameters.Add("@dblMAPaid", System.Data.SqlDbType.Float).Value = 0.0;
                else
                    rcmd.Parameters.Add("@dblMAPaid", System.Data.SqlDbType.Float).Value = vdrEmployeeSMP.dblMAPaid;

                // Integer columns default to 0 when null.
                if (vdrEmployeeSMP.IsNull("lngBasicAdjustment"))
                    rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = vdrEmployeeSMP.lngBasicAdjustment;

                // A null average weekly earnings value is sent as 0.0.
                if (vdrEmployeeSMP.IsNull("dblAverageWeeklyEarnings"))
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = 0.0;
                else
                    rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeSMP.dblAverageWeeklyEarnings;

                // A null dblMATB1Provided flag is sent as false, like blnStillBirth.
                if (vdrEmployeeSMP.IsNull("blnMATB1Provided"))
                    rcmd.Parameters.Add("@blnMATB1Provided", System.Data.SqlDbType.Bit).Value = false;
                else
                    rcmd.Parameters.Add("@blnMATB1Provided", System.Data.SqlDbType.Bit).Value = vdrEmployeeSMP.blnMATB1Provided;

                // A null dblLEL is sent as 0.0.
                if (vdrEmployeeSMP.IsNull("dblLEL"))
                    rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = 0.0;
                else
                    rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = vdrEmployeeSMP.dblLEL;

                // A null latest week number is sent as 0.
                if (vdrEmployeeSMP.IsNull("lngLatestWeekNo"))
                    rcmd.Parameters.Add("@lngLatestWeekNo", System.Data.SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngLatestWeekNo", System.Data.SqlDbType.Int).Value = vdrEmployeeSMP.lngLatestWeekNo;

                // A null notified leave end is sent as the default date, matching the leave start
                // handling.
                if (vdrEmployeeSMP.IsNull("dtmNotifiedLeaveEnd"))
                    rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = vdrEmployeeSMP.dtmNotifiedLeaveEnd;

                // A missing previous-year link is sent as 0 rather than DBNull, so this foreign
                // key parameter always carries an integer.
                if (vdrEmployeeSMP.IsNull("lngFKEmployeeSMPPreviousYear"))
                    rcmd.Parameters.Add("@lngFKEmployeeSMPPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEmployeeSMPPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeSMP.lngFKEmployeeSMPPreviousYear;
            }
            catch (SqlException errSQL)
            {
                // Clears the flag before rethrowing, so the exception propagates to the caller and
                // the return below is not reached.
                tokay = false;
                // Rethrows the SQL error to the caller unchanged in type.
                throw errSQL;
            }
            catch (Exception err)
            {
                // Same handling as the SQL case, for any other exception type.
                tokay = false;
                throw err;
            }

            // Reached only when every Add call succeeded, so it returns true.
            return tokay;
        }

        /// <summary>
        /// Builds the same parameters from a list object. Unlike the row overload, this one applies
        /// no null or default substitution. Whatever value each property holds is what the command
        /// receives.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.EmployeeSMP vobjEmployeeSMP, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Success flag with the same meaning as in the row overload.
            bool tokay = true;

            // Failures while reading properties or adding parameters go to the catch blocks below.
            try
            {
                // For update, overwrite the parameter value with the PK (since we needed to preserve this in the dstXXX.
                // for the update method on the TableAdapterQueryCommon)
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeSMP.lngPKEmployeeSMP;

                // Parameter names and SqlDbTypes match the row overload one for one, so either
                // source can drive the same command text.
                rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeSMP.lngFKEmployee;

                // The date property is assigned directly. Any default date must already be set on
                // the object.
                rcmd.Parameters.Add("@dtmExpectedDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmExpectedDate;

                rcmd.Parameters.Add("@dtmActualDate", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmActualDate;

                // The bool property maps to SqlDbType.Bit, as in the row overload.
                rcmd.Parameters.Add("@blnStillBirth", System.Data.SqlDbType.Bit).Value = vobjEmployeeSMP.blnStillBirth;

                rcmd.Parameters.Add("@dtmPRIstart", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmPRIstart;

                rcmd.Parameters.Add("@dtmNotifiedLeaveStart", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmNotifiedLeaveStart;

                rcmd.Parameters.Add("@dtmSMPStop", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmSMPStop;

                // The double property maps to SqlDbType.Float.
                rcmd.Parameters.Add("@dblMAPaid", System.Data.SqlDbType.Float).Value = vobjEmployeeSMP.dblMAPaid;

                rcmd.Parameters.Add("@lngBasicAdjustment", System.Data.SqlDbType.Int).Value = vobjEmployeeSMP.lngBasicAdjustment;

                rcmd.Parameters.Add("@dblAverageWeeklyEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeSMP.dblAverageWeeklyEarnings;

                rcmd.Parameters.Add("@blnMATB1Provided", System.Data.SqlDbType.Bit).Value = vobjEmployeeSMP.blnMATB1Provided;

                rcmd.Parameters.Add("@dblLEL", System.Data.SqlDbType.Float).Value = vobjEmployeeSMP.dblLEL;

                rcmd.Parameters.Add("@lngLatestWeekNo", System.Data.SqlDbType.Int).Value = vobjEmployeeSMP.lngLatestWeekNo;

                rcmd.Parameters.Add("@dtmNotifiedLeaveEnd", System.Data.SqlDbType.DateTime).Value = vobjEmployeeSMP.dtmNotifiedLeaveEnd;

                // This is the last of the fifteen data parameters, the same final one as in the
                // row overload.
                rcmd.Parameters.Add("@lngFKEmployeeSMPPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeSMP.lngFKEmployeeSMPPreviousYear;
            }
            catch (SqlException errSQL)
            {
                // Clears the flag, then rethrows, so the caller receives the SQL exception.
                tokay = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                // Same handling for any other exception.
                tokay = false;
                throw err;
            }

            // Returns true once all parameters have been added.
            return tokay;
        }

    }
}
