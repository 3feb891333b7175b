/*
 * Copies one department costing record into the parameters of a SqlCommand passed by reference.
 * The record comes either as a typed DataSet row or as a list object, and each overload appends
 * the same parameter names with the same SQL types. @lngPK is added only for an Update. The five
 * data parameters (employee, department, allocation percentage, department index, previous-year
 * costing) are always added, in that order. The method returns true when it completes and rethrows
 * any exception.
 */
using System;
using System.Data.SqlClient;

namespace IXVENOR
{
    internal class clsDALDepartmentCostingParameter
    {
        #region functions

        /// <summary>
        /// Reads the row by column name with IsNull before touching each typed property, because a
        /// typed DataSet property throws when its column holds DBNull. A null column is therefore
        /// sent as 0, or 0d for the percentage, instead of failing.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstDepartmentCosting.tblDepartmentCostingRow vdrDepartmentCosting, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool functionReturnValue = default(bool);
            functionReturnValue = true;
            try {
                // Any operation other than Update adds no key parameter, so only update command
                // text can rely on @lngPK being present.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrDepartmentCosting.lngPKDepartmentCosting;
                }
                // Example: a row whose lngFKEmployee is DBNull sends @lngFKEmployee = 0, and a row
                // holding 42 sends 42.
                if (vdrDepartmentCosting.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrDepartmentCosting.lngFKEmployee;
                }
                if (vdrDepartmentCosting.IsNull("lngFKDepartment"))
                {
                    rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = vdrDepartmentCosting.lngFKDepartment;
                }
                // SqlDbType.Float maps to a .NET double, so the null fallback is the double
                // literal 0d rather than the integer 0 used for the other parameters.
                if (vdrDepartmentCosting.IsNull("dblAllocationPercentage"))
                {
                    rcmd.Parameters.Add("@dblAllocationPercentage", System.Data.SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAllocationPercentage", System.Data.SqlDbType.Float).Value = vdrDepartmentCosting.dblAllocationPercentage;
                }
                if (vdrDepartmentCosting.IsNull("lngDepartmentIndex"))
                {
                    rcmd.Parameters.Add("@lngDepartmentIndex", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngDepartmentIndex", System.Data.SqlDbType.Int).Value = vdrDepartmentCosting.lngDepartmentIndex;
                }
                // A missing previous-year link is sent as 0, like the other foreign keys, so the
                // database sees 0 rather than NULL.
                if (vdrDepartmentCosting.IsNull("lngFKDepartmentCostingPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKDepartmentCostingPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartmentCostingPreviousYear", System.Data.SqlDbType.Int).Value = vdrDepartmentCosting.lngFKDepartmentCostingPreviousYear;
                }
            } catch (SqlException e) {
                functionReturnValue = false;
                throw e;
            } catch (Exception e) {
                functionReturnValue = false;
                throw e;
            }
            return functionReturnValue;
        }
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.DepartmentCosting vobjDepartmentCosting, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool functionReturnValue = default(bool);
            functionReturnValue = true;
            try {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngPKDepartmentCosting;
                }
                // Either branch sends the field's own value, so 0 goes to the database as 0, the
                // same value the row overload uses for a null column.
                if (vobjDepartmentCosting.lngFKEmployee == 0)
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKEmployee;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKEmployee;
                }
                if (vobjDepartmentCosting.lngFKDepartment == 0)
                {
                    rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKDepartment;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKDepartment;
                }
                // The percentage is compared with 0 as a double, and whichever branch runs, the
                // stored double is sent unchanged as SqlDbType.Float.
                if (vobjDepartmentCosting.dblAllocationPercentage == 0)
                {
                    rcmd.Parameters.Add("@dblAllocationPercentage", System.Data.SqlDbType.Float).Value = vobjDepartmentCosting.dblAllocationPercentage;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAllocationPercentage", System.Data.SqlDbType.Float).Value = vobjDepartmentCosting.dblAllocationPercentage;
                }
                if (vobjDepartmentCosting.lngDepartmentIndex == 0)
                {
                    rcmd.Parameters.Add("@lngDepartmentIndex", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngDepartmentIndex;
                }
                else
                {
                    rcmd.Parameters.Add("@lngDepartmentIndex", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngDepartmentIndex;
                }
                // The previous-year link is passed through as stored, with 0 sent as 0.
                if (vobjDepartmentCosting.lngFKDepartmentCostingPreviousYear == 0)
                {
                    rcmd.Parameters.Add("@lngFKDepartmentCostingPreviousYear", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKDepartmentCostingPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartmentCostingPreviousYear", System.Data.SqlDbType.Int).Value = vobjDepartmentCosting.lngFKDepartmentCostingPreviousYear;
                }
            } catch (SqlException e) {
                functionReturnValue = false;
                throw e;
            } catch (Exception e) {
                functionReturnValue = false;
                throw e;
            }
            return functionReturnValue;
        }

        #endregion
    }

}
