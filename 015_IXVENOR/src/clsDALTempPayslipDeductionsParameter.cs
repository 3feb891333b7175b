/*
 * Fills a SqlCommand's parameter collection with one tblTempPayslipDeductions record so the
 * command can insert or update it. The record comes either from a typed dataset row or from a
 * TempPayslipDeductions object. Both overloads add the same named parameters in the same order.
 * First comes @lngPK, for an update only. Then the lngFKUser, lngFKPay, lngPayWM and lngFKEmployee
 * values, the remaining deductions, seven groups of description, admin-charge flag and amount, and
 * last the company margin. The row overload replaces each database null with a default value,
 * while the object overload guards only its string members. Every call appends to rcmd, so each
 * command should be filled once.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
namespace IXVENOR
{
	/// <summary>
	/// This class contains methods for setting parameters for tblTempPayslipDeductions.
	/// Realised to tackle circular reference problem.
	/// </summary>
	internal class clsDALTempPayslipDeductionsParameter
	{

		/// <summary>
		/// Sets the parameters.
		/// </summary>
		/// <params text="ref rcmd">ref command object</params>
		/// <params text="ref vdrTempPayslipDeductions">Actual tempPayslipDeductions value</params>
		/// <params text="venmSQLOperation">Parameter value setting for Insert or Update operation</params>
		/// <returns text="bool e"> True if Success; False if otherswise</returns>
		public bool SetParameter(ref SqlCommand rcmd, dstTempPayslipDeductions.tblTempPayslipDeductionsRow vdrTempPayslipDeductions, clsEnum.enmSQLOperation venmSQLOperation)
		{
			// The flag starts true and is returned only after every Add below has succeeded; any
			// exception leaves the method through a rethrow instead.
			bool e = true;
			try
			{
				// build sql parameters for insert or currupted record fail save.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) // update
				{
					// Only Update adds @lngPK, so an update command carries 28 parameters and any
					// other operation value gives 27: 4 keys, the remaining deductions, 7 × 3
					// deduction fields and the margin. The primary key is read without an IsNull
					// check, so a row whose key is DBNull throws from the typed property, and that
					// exception is rethrown below.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrTempPayslipDeductions.lngPKTempPayslipDeductions;
				}
				// IsNull must run before the typed property is read, because reading a DBNull
				// column through a typed row property throws. A misspelt column name here throws
				// from IsNull instead.
				if (vdrTempPayslipDeductions.IsNull("lngFKUser"))
				{
					// A null key is sent as 0, so once stored it can't be told apart from a real
					// 0.
					rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vdrTempPayslipDeductions.lngFKUser;
				}

				if (vdrTempPayslipDeductions.IsNull("lngFKPay"))
				{
					rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrTempPayslipDeductions.lngFKPay;
				}

				if (vdrTempPayslipDeductions.IsNull("lngPayWM"))
				{
					rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vdrTempPayslipDeductions.lngPayWM;
				}

				if (vdrTempPayslipDeductions.IsNull("lngFKEmployee"))
				{
					rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrTempPayslipDeductions.lngFKEmployee;
				}

				if (vdrTempPayslipDeductions.IsNull("dblRemainingDeductions"))
				{
					// SqlDbType.Float carries a C# double, so the default is written as 0d; for
					// example a row whose dblRemainingDeductions is DBNull sends 0.0.
					rcmd.Parameters.Add("@dblRemainingDeductions", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblRemainingDeductions", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblRemainingDeductions;
				}

				// A null description becomes an empty NVarChar string. Because Add is given no
				// size, the parameter's size follows the length of the value assigned.
				if (vdrTempPayslipDeductions.IsNull("strDescription1"))
				{
					rcmd.Parameters.Add("@strDescription1", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription1", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription1;
				}

				// A null admin-charge flag is sent as false, i.e. bit 0.
				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge1"))
				{
					rcmd.Parameters.Add("@blnAdminCharge1", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge1", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge1;
				}

				// Each numbered deduction slot repeats the same three checks. For slot 1, a row
				// with strDescription1 DBNull, blnAdminCharge1 true and dblAmount1 DBNull sends
				// "", true and 0.0. Adding or removing a slot means changing the matching block in
				// the object overload too, since both build the same names.
				if (vdrTempPayslipDeductions.IsNull("dblAmount1"))
				{
					rcmd.Parameters.Add("@dblAmount1", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount1", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount1;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription2"))
				{
					rcmd.Parameters.Add("@strDescription2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription2", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription2;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge2"))
				{
					rcmd.Parameters.Add("@blnAdminCharge2", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge2", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge2;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount2"))
				{
					rcmd.Parameters.Add("@dblAmount2", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount2", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount2;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription3"))
				{
					rcmd.Parameters.Add("@strDescription3", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription3", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription3;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge3"))
				{
					rcmd.Parameters.Add("@blnAdminCharge3", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge3", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge3;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount3"))
				{
					rcmd.Parameters.Add("@dblAmount3", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount3", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount3;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription4"))
				{
					rcmd.Parameters.Add("@strDescription4", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription4", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription4;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge4"))
				{
					rcmd.Parameters.Add("@blnAdminCharge4", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge4", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge4;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount4"))
				{
					rcmd.Parameters.Add("@dblAmount4", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount4", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount4;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription5"))
				{
					rcmd.Parameters.Add("@strDescription5", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription5", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription5;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge5"))
				{
					rcmd.Parameters.Add("@blnAdminCharge5", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge5", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge5;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount5"))
				{
					rcmd.Parameters.Add("@dblAmount5", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount5", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount5;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription6"))
				{
					rcmd.Parameters.Add("@strDescription6", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription6", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription6;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge6"))
				{
					rcmd.Parameters.Add("@blnAdminCharge6", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge6", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge6;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount6"))
				{
					rcmd.Parameters.Add("@dblAmount6", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount6", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount6;
				}

				if (vdrTempPayslipDeductions.IsNull("strDescription7"))
				{
					rcmd.Parameters.Add("@strDescription7", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription7", SqlDbType.NVarChar).Value = vdrTempPayslipDeductions.strDescription7;
				}

				if (vdrTempPayslipDeductions.IsNull("blnAdminCharge7"))
				{
					rcmd.Parameters.Add("@blnAdminCharge7", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAdminCharge7", SqlDbType.Bit).Value = vdrTempPayslipDeductions.blnAdminCharge7;
				}

				if (vdrTempPayslipDeductions.IsNull("dblAmount7"))
				{
					rcmd.Parameters.Add("@dblAmount7", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAmount7", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblAmount7;
				}

				// The company margin is the last parameter added; DBNull becomes 0.0 like the
				// other amounts.
				if (vdrTempPayslipDeductions.IsNull("dblCompanyMargin"))
				{
					rcmd.Parameters.Add("@dblCompanyMargin", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblCompanyMargin", SqlDbType.Float).Value = vdrTempPayslipDeductions.dblCompanyMargin;
				}

			} // try
			catch (SqlException sq)
			{
				e = false;
				// SqlException and every other exception are rethrown, so the caller gets either
				// true or the exception. Any parameters added before the failing Add stay on rcmd.
				throw sq;
			}
			catch (Exception ex)
			{
				e = false;
				throw ex;
			}
			// Reached only after all parameters were added, so the value here is true.
			return e;

		}

		/// <summary>
		/// Adds the same parameters as the row overload, but from a TempPayslipDeductions object,
		/// where there is no DBNull to test. Only the seven description strings are checked for
		/// null; every other member is assigned as it stands.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, TempPayslipDeductions vobjTempPayslipDeductions, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool e = true;
			try
			{
				// build sql parameters for insert or currupted record fail save.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) // update
				{
					// As in the row overload, @lngPK is added only for Update, giving 28
					// parameters for an update and 27 otherwise.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjTempPayslipDeductions.lngPKTempPayslipDeductions;
				}
				// The key, remaining-deduction, flag, amount and margin members go straight into
				// their parameters with no default substitution.
				rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vobjTempPayslipDeductions.lngFKUser;

				rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vobjTempPayslipDeductions.lngFKPay;

				rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vobjTempPayslipDeductions.lngPayWM;

				rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjTempPayslipDeductions.lngFKEmployee;

				rcmd.Parameters.Add("@dblRemainingDeductions", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblRemainingDeductions;

				// A null description is sent as an empty string, matching what the row overload
				// sends for DBNull, so both paths store "" for a missing description.
				if (vobjTempPayslipDeductions.strDescription1 == null)
				{
					rcmd.Parameters.Add("@strDescription1", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription1", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription1;
				}

				// Flags and amounts follow each description in the same order as the row overload:
				// description, admin charge, amount.
				rcmd.Parameters.Add("@blnAdminCharge1", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge1;

				rcmd.Parameters.Add("@dblAmount1", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount1;

				if (vobjTempPayslipDeductions.strDescription2 == null)
				{
					rcmd.Parameters.Add("@strDescription2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription2", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription2;
				}

				rcmd.Parameters.Add("@blnAdminCharge2", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge2;

				rcmd.Parameters.Add("@dblAmount2", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount2;

				if (vobjTempPayslipDeductions.strDescription3 == null)
				{
					rcmd.Parameters.Add("@strDescription3", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription3", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription3;
				}

				rcmd.Parameters.Add("@blnAdminCharge3", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge3;

				rcmd.Parameters.Add("@dblAmount3", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount3;

				if (vobjTempPayslipDeductions.strDescription4 == null)
				{
					rcmd.Parameters.Add("@strDescription4", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription4", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription4;
				}

				rcmd.Parameters.Add("@blnAdminCharge4", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge4;

				rcmd.Parameters.Add("@dblAmount4", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount4;

				if (vobjTempPayslipDeductions.strDescription5 == null)
				{
					rcmd.Parameters.Add("@strDescription5", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription5", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription5;
				}

				rcmd.Parameters.Add("@blnAdminCharge5", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge5;

				rcmd.Parameters.Add("@dblAmount5", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount5;

				if (vobjTempPayslipDeductions.strDescription6 == null)
				{
					rcmd.Parameters.Add("@strDescription6", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription6", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription6;
				}

				rcmd.Parameters.Add("@blnAdminCharge6", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge6;

				rcmd.Parameters.Add("@dblAmount6", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount6;

				if (vobjTempPayslipDeductions.strDescription7 == null)
				{
					rcmd.Parameters.Add("@strDescription7", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strDescription7", SqlDbType.NVarChar).Value = vobjTempPayslipDeductions.strDescription7;
				}

				rcmd.Parameters.Add("@blnAdminCharge7", SqlDbType.Bit).Value = vobjTempPayslipDeductions.blnAdminCharge7;

				rcmd.Parameters.Add("@dblAmount7", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblAmount7;

				// Last parameter; the names and order here mirror the row overload, so either
				// source can fill the same command.
				rcmd.Parameters.Add("@dblCompanyMargin", SqlDbType.Float).Value = vobjTempPayslipDeductions.dblCompanyMargin;
			} // try
			catch (SqlException sq)
			{
				e = false;
				throw sq;
			}
			catch (Exception ex)
			{
				e = false;
				// Same rethrow handling as the row overload: the caller sees true or the
				// exception, with any parameters added earlier left on rcmd.
				throw ex;
			}
			return e;
		}

	}
}
