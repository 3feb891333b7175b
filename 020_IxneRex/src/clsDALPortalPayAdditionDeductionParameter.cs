/*
 * Copies one row of the portal pay addition/deduction typed table into the parameters of a
 * SqlCommand that the caller has already created and pointed at a stored procedure. The caller
 * passes the command by reference, together with the row and the SQL operation. The method adds
 * @lngPK only for an update, then one named parameter per column. Wherever the row holds a null it
 * sends 0, 0.0, false or an empty string instead, so no parameter is ever DBNull. It only adds
 * parameters, so the command should not already hold these names.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
	internal class clsDALPortalPayAdditionDeductionParameter
	{
		/// <summary>
		/// Returns true after every parameter has been added; any failure reaches the caller as the
		/// rethrown exception, not as a false result.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionRow
					              vdrPortalPayAdditionDeduction, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSucess = true;

			try    
			{	
				// Only an update carries the key. For Insert or any other enmSQLOperation value,
				// @lngPK is not added to the command at all.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPortalPayAdditionDeduction.lngWPKPayAdditionDeduction;
				}
				// IsNull looks the column up by name, so each string must match a column of the
				// typed table; a misspelt or renamed column throws at run time, not at compile
				// time. A null key is sent as 0, so the procedure cannot tell a missing key from
				// key 0.
				if (!vdrPortalPayAdditionDeduction.IsNull("lngWFKPay"))
				{
					rcmd.Parameters.Add("@lngWFKPay", System.Data.SqlDbType.Int).Value = vdrPortalPayAdditionDeduction.lngWFKPay;
				}
				else
				{
					rcmd.Parameters.Add("@lngWFKPay", System.Data.SqlDbType.Int).Value = 0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("lngFKPay"))
				{
					rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vdrPortalPayAdditionDeduction.lngFKPay;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("lngFKAdditionDeduction"))
				{
					rcmd.Parameters.Add("@lngFKAdditionDeduction", System.Data.SqlDbType.Int).Value = vdrPortalPayAdditionDeduction.lngFKAdditionDeduction;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKAdditionDeduction", System.Data.SqlDbType.Int).Value = 0;
				}
				// Bit columns default to false when null, so a null flag and a cleared flag reach
				// the database as the same value.
				if (!vdrPortalPayAdditionDeduction.IsNull("blnHours"))
				{
					rcmd.Parameters.Add("@blnHours", System.Data.SqlDbType.Bit).Value = vdrPortalPayAdditionDeduction.blnHours;
				}
				else
				{
					rcmd.Parameters.Add("@blnHours", System.Data.SqlDbType.Bit).Value = false;
				}
				// SqlDbType.Float is a 64-bit floating value, matching the double columns; a null
				// number of hours is sent as 0.0.
				if (!vdrPortalPayAdditionDeduction.IsNull("dblNumberOfHours"))
				{
					rcmd.Parameters.Add("@dblNumberOfHours", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblNumberOfHours;
				}
				else
				{
					rcmd.Parameters.Add("@dblNumberOfHours", System.Data.SqlDbType.Float).Value = 0.0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("dblRate"))
				{
					rcmd.Parameters.Add("@dblRate", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblRate;
				}
				else
				{
					rcmd.Parameters.Add("@dblRate", System.Data.SqlDbType.Float).Value = 0.0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("dblAmount"))
				{
					rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblAmount;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = 0.0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("dblGrossedUpAmount"))
				{
					rcmd.Parameters.Add("@dblGrossedUpAmount", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblGrossedUpAmount;
				}
				else
				{
					rcmd.Parameters.Add("@dblGrossedUpAmount", System.Data.SqlDbType.Float).Value = 0.0;
				}
				// The loan amount and loan deduction follow the same rule as the other numbers: a
				// null becomes 0.0.
				if (!vdrPortalPayAdditionDeduction.IsNull("dblBFLoanAmount"))
				{
					rcmd.Parameters.Add("@dblBFLoanAmount", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblBFLoanAmount;
				}
				else
				{
					rcmd.Parameters.Add("@dblBFLoanAmount", System.Data.SqlDbType.Float).Value = 0.0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("dblBFLoanDeduction"))
				{
					rcmd.Parameters.Add("@dblBFLoanDeduction", System.Data.SqlDbType.Float).Value = vdrPortalPayAdditionDeduction.dblBFLoanDeduction;
				}
				else
				{
					rcmd.Parameters.Add("@dblBFLoanDeduction", System.Data.SqlDbType.Float).Value = 0.0;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("blnCISDedn"))
				{
					rcmd.Parameters.Add("@blnCISDedn", System.Data.SqlDbType.Bit).Value = vdrPortalPayAdditionDeduction.blnCISDedn;
				}
				else
				{
					rcmd.Parameters.Add("@blnCISDedn", System.Data.SqlDbType.Bit).Value = false;
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("blnUmbrellaExp"))
				{
					rcmd.Parameters.Add("@blnUmbrellaExp", System.Data.SqlDbType.Bit).Value = vdrPortalPayAdditionDeduction.blnUmbrellaExp;
				}
				else
				{
					rcmd.Parameters.Add("@blnUmbrellaExp", System.Data.SqlDbType.Bit).Value = false;
				}
				// A null name is sent as an empty string; NChar without an explicit size takes its
				// length from the value supplied.
				if (!vdrPortalPayAdditionDeduction.IsNull("StrVarName"))
				{
					rcmd.Parameters.Add("@StrVarName", System.Data.SqlDbType.NChar).Value = vdrPortalPayAdditionDeduction.StrVarName;
				}
				else
				{
					rcmd.Parameters.Add("@StrVarName", System.Data.SqlDbType.NChar).Value = "";
				}
				if (!vdrPortalPayAdditionDeduction.IsNull("lngFKDepartment"))
				{
					rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = vdrPortalPayAdditionDeduction.lngFKDepartment;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = 0;
				}
				// This is the last column; any new column of the table needs its own null check
				// and default added here to reach the procedure.
				if (!vdrPortalPayAdditionDeduction.IsNull("blnSalaryExchange"))
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vdrPortalPayAdditionDeduction.blnSalaryExchange;
				}
				else
				{
					rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = false;
				}

			}
			catch (SqlException SQLex)
			{
				// The flag is cleared before the rethrow, but the rethrow means the return
				// statement below is not reached on this path.
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}
	}//eof Class
}//eof Name space
