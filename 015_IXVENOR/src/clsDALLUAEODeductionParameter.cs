/*
 * Copies one deduction-band record into the named parameters of a SqlCommand that the caller has
 * already prepared, either from a typed DataSet row or from a list object of the same table. Both
 * overloads add the same eight value parameters under the same names and types, and add "@lngPK"
 * first only for an update. The row overload replaces each null column with an empty string or
 * zero, while the object overload passes its fields through and checks only the string for null.
 * Each call appends new parameters, so it should run once per command, before the command is
 * executed.
 */
using System;
using System.Data.SqlClient;
using System.Data.SqlTypes;

namespace IXVENOR
{
    class clsDALLUAEODeductionParameter
    {
        /// <summary>
        /// Works from a typed DataSet row, where reading the typed property of a null column
        /// throws, so each column is tested with IsNull before its value is read.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstLUAEODeduction.tblLUAEODeductionRow vdrLUAEODeduction, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolReturn = true;

            try
            {
                // Only an update needs the key to find the row, so for any other operation no
                // "@lngPK" parameter is added and the command text must not expect one.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrLUAEODeduction.lngPKLUAEODeduction;
                }
                // A null pay frequency is sent as an empty string rather than DBNull, so the
                // parameter always carries a value.
                if (vdrLUAEODeduction.IsNull("strPayFrequency") != true)
                {
                    rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.NVarChar).Value = vdrLUAEODeduction.strPayFrequency;
                }
                else
                {
                    rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.NVarChar).Value = "";
                }
                // Each numeric band column falls back to 0d when null; for example, a row with no
                // upper earnings set sends @dblUpperEarnings = 0.0, so a stored zero and a missing
                // value look the same to the database.
                if (vdrLUAEODeduction.IsNull("dblLowerEarnings") != true)
                {
                    rcmd.Parameters.Add("@dblLowerEarnings", System.Data.SqlDbType.Float).Value = vdrLUAEODeduction.dblLowerEarnings;
                }
                else
                {
                    rcmd.Parameters.Add("@dblLowerEarnings", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (vdrLUAEODeduction.IsNull("dblUpperEarnings") != true)
                {
                    rcmd.Parameters.Add("@dblUpperEarnings", System.Data.SqlDbType.Float).Value = vdrLUAEODeduction.dblUpperEarnings;
                }
                else
                {
                    rcmd.Parameters.Add("@dblUpperEarnings", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (vdrLUAEODeduction.IsNull("dblDeductionAmount") != true)
                {
                    rcmd.Parameters.Add("@dblDeductionAmount", System.Data.SqlDbType.Float).Value = vdrLUAEODeduction.dblDeductionAmount;
                }
                else
                {
                    rcmd.Parameters.Add("@dblDeductionAmount", System.Data.SqlDbType.Float).Value = 0d;
                }
                // The percentage columns are bound as Int, so they hold whole percentages and null
                // becomes 0.
                if (vdrLUAEODeduction.IsNull("lngDeductionPercentage") != true)
                {
                    rcmd.Parameters.Add("@lngDeductionPercentage", System.Data.SqlDbType.Int).Value = vdrLUAEODeduction.lngDeductionPercentage;
                }
                else
                {
                    rcmd.Parameters.Add("@lngDeductionPercentage", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vdrLUAEODeduction.IsNull("lngRemainderPercentage") != true)
                {
                    rcmd.Parameters.Add("@lngRemainderPercentage", System.Data.SqlDbType.Int).Value = vdrLUAEODeduction.lngRemainderPercentage;
                }
                else
                {
                    rcmd.Parameters.Add("@lngRemainderPercentage", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vdrLUAEODeduction.IsNull("lngAEOType") != true)
                {
                    rcmd.Parameters.Add("@lngAEOType", System.Data.SqlDbType.Int).Value = vdrLUAEODeduction.lngAEOType;
                }
                else
                {
                    rcmd.Parameters.Add("@lngAEOType", System.Data.SqlDbType.Int).Value = 0;
                }
                // A missing link to the previous year's record is sent as 0, not as DBNull.
                if (vdrLUAEODeduction.IsNull("lngFKLUAEODeductionPreviousYear") != true)
                {
                    rcmd.Parameters.Add("@lngFKLUAEODeductionPreviousYear", System.Data.SqlDbType.Int).Value = vdrLUAEODeduction.lngFKLUAEODeductionPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUAEODeductionPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
            }
            catch (SqlException exc)
            {
                // The flag is set but the exception is rethrown straight away, so a caller sees
                // either true or an exception and never a false result.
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
        /// Builds the same parameter set from a list object, keeping the parameter names and SQL
        /// types in step with the row overload.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.LUAEODeduction vobjLUAEODeduction, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolReturn = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjLUAEODeduction.lngPKLUAEODeduction;
                }
                // Only the string field is checked for null; a null pay frequency becomes an empty
                // string, as in the row overload.
                if (vobjLUAEODeduction.strPayFrequency != null)
                {
                    rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.NVarChar).Value = vobjLUAEODeduction.strPayFrequency;
                }
                else
                {
                    rcmd.Parameters.Add("@strPayFrequency", System.Data.SqlDbType.NVarChar).Value = "";
                }
                // Numeric fields are bound directly with no null fallback, so whatever the object
                // holds is what the command sends.
                rcmd.Parameters.Add("@dblLowerEarnings", System.Data.SqlDbType.Float).Value = vobjLUAEODeduction.dblLowerEarnings;
                rcmd.Parameters.Add("@dblUpperEarnings", System.Data.SqlDbType.Float).Value = vobjLUAEODeduction.dblUpperEarnings;
                rcmd.Parameters.Add("@dblDeductionAmount", System.Data.SqlDbType.Float).Value = vobjLUAEODeduction.dblDeductionAmount;
                rcmd.Parameters.Add("@lngDeductionPercentage", System.Data.SqlDbType.Int).Value = vobjLUAEODeduction.lngDeductionPercentage;
                rcmd.Parameters.Add("@lngRemainderPercentage", System.Data.SqlDbType.Int).Value = vobjLUAEODeduction.lngRemainderPercentage;
                rcmd.Parameters.Add("@lngAEOType", System.Data.SqlDbType.Int).Value = vobjLUAEODeduction.lngAEOType;
                rcmd.Parameters.Add("@lngFKLUAEODeductionPreviousYear", System.Data.SqlDbType.Int).Value = vobjLUAEODeduction.lngFKLUAEODeductionPreviousYear;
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
