/*
 * Fills a SqlCommand's parameter collection with one tblTempPayslipPensions record, ready for an
 * insert or an update. The record comes either from a typed dataset row or from a
 * TempPayslipPensions object. Both overloads add @lngPK only for an update, then the lngFKUser,
 * lngFKPay, lngPayWM and lngFKEmployee values. After those come three groups of fund name, dblMPEE
 * and dblMPER values, and last lngPensionCalculationOperation. The row overload replaces DBNull
 * with 0, 0.0 or an empty string, while the object overload checks only the fund-name strings.
 * Parameters are appended to the caller's command, so each command should be filled once.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
namespace IXVENOR
{
	/// <summary>
	/// This class contains methods for setting parameters for tblTempPayslipPensions.
	/// Realised to tackle circular reference problem.
	/// </summary>
	internal class clsDALTempPayslipPensionsParameter
	{

		/// <summary>
		/// Sets the parameters.
		/// </summary>
		/// <params text="ref rcmd">ref command object</params>
		/// <params text="ref vdrTempPayslipPensions">Actual tempPayslipPensions value</params>
		/// <params text="venmSQLOperation">Parameter value setting for Insert or Update operation</params>
		/// <returns text="bool e"> True if Success; False if otherswise</returns>
		public bool SetParameter(ref SqlCommand rcmd, dstTempPayslipPensions.tblTempPayslipPensionsRow vdrTempPayslipPensions, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool e = true;
			try
			{
				// build sql parameters for insert or currupted record fail save.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) // update
				{
					// With @lngPK an update command holds 15 parameters; any other operation value
					// gives 14: 4 keys, 3 × 3 fund fields and the calculation operation. The key
					// is read without an IsNull check, so a DBNull key throws and is rethrown
					// below.
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrTempPayslipPensions.lngPKTempPayslipPensions;
				}
				// The IsNull test has to come before the typed property, since reading a DBNull
				// column through it throws. A null key is sent as 0 and can't be told apart from a
				// stored 0 afterwards.
				if (vdrTempPayslipPensions.IsNull("lngFKUser"))
				{
					rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vdrTempPayslipPensions.lngFKUser;
				}

				if (vdrTempPayslipPensions.IsNull("lngFKPay"))
				{
					rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrTempPayslipPensions.lngFKPay;
				}

				if (vdrTempPayslipPensions.IsNull("lngPayWM"))
				{
					rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vdrTempPayslipPensions.lngPayWM;
				}

				if (vdrTempPayslipPensions.IsNull("lngFKEmployee"))
				{
					rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrTempPayslipPensions.lngFKEmployee;
				}

				// Each of the three fund slots repeats this pattern. For example, a row with
				// strPensionFundName1 DBNull, dblMPEE1 2.5 and dblMPER1 DBNull sends "", 2.5 and
				// 0.0.
				if (vdrTempPayslipPensions.IsNull("strPensionFundName1"))
				{
					rcmd.Parameters.Add("@strPensionFundName1", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName1", SqlDbType.NVarChar).Value = vdrTempPayslipPensions.strPensionFundName1;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPEE1"))
				{
					rcmd.Parameters.Add("@dblMPEE1", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPEE1", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPEE1;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPER1"))
				{
					rcmd.Parameters.Add("@dblMPER1", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPER1", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPER1;
				}

				if (vdrTempPayslipPensions.IsNull("strPensionFundName2"))
				{
					rcmd.Parameters.Add("@strPensionFundName2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName2", SqlDbType.NVarChar).Value = vdrTempPayslipPensions.strPensionFundName2;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPEE2"))
				{
					rcmd.Parameters.Add("@dblMPEE2", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPEE2", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPEE2;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPER2"))
				{
					rcmd.Parameters.Add("@dblMPER2", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPER2", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPER2;
				}

				if (vdrTempPayslipPensions.IsNull("strPensionFundName3"))
				{
					rcmd.Parameters.Add("@strPensionFundName3", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName3", SqlDbType.NVarChar).Value = vdrTempPayslipPensions.strPensionFundName3;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPEE3"))
				{
					rcmd.Parameters.Add("@dblMPEE3", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPEE3", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPEE3;
				}

				if (vdrTempPayslipPensions.IsNull("dblMPER3"))
				{
					rcmd.Parameters.Add("@dblMPER3", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblMPER3", SqlDbType.Float).Value = vdrTempPayslipPensions.dblMPER3;
				}

				// The final parameter; DBNull becomes 0, the same default the integer keys use.
				if (vdrTempPayslipPensions.IsNull("lngPensionCalculationOperation"))
				{
					rcmd.Parameters.Add("@lngPensionCalculationOperation", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngPensionCalculationOperation", SqlDbType.Int).Value = vdrTempPayslipPensions.lngPensionCalculationOperation;
				}

			} // try
			catch (SqlException sq)
			{
				e = false;
				// Both catch blocks rethrow, so callers get true or the exception. Parameters
				// already added before the failure remain on rcmd.
				throw sq;
			}
			catch (Exception ex)
			{
				e = false;
				throw ex;
			}
			// Only reached once all parameters were added.
			return e;

		}

		/// <summary>
		/// Object counterpart of the row overload, adding the same names in the same order. With no
		/// DBNull to test, only the three fund names get a null check, and the numeric members are
		/// written as they stand.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, TempPayslipPensions vobjTempPayslipPensions, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool e = true;
			try
			{
				// build sql parameters for insert or currupted record fail save.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update) // update
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjTempPayslipPensions.lngPKTempPayslipPensions;
				}
				rcmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vobjTempPayslipPensions.lngFKUser;

				rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vobjTempPayslipPensions.lngFKPay;

				rcmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vobjTempPayslipPensions.lngPayWM;

				rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjTempPayslipPensions.lngFKEmployee;

				// A null fund name becomes "", the same value the row overload sends for DBNull.
				if (vobjTempPayslipPensions.strPensionFundName1 == null)
				{
					rcmd.Parameters.Add("@strPensionFundName1", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName1", SqlDbType.NVarChar).Value = vobjTempPayslipPensions.strPensionFundName1;
				}

				rcmd.Parameters.Add("@dblMPEE1", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPEE1;

				rcmd.Parameters.Add("@dblMPER1", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPER1;

				if (vobjTempPayslipPensions.strPensionFundName2 == null)
				{
					rcmd.Parameters.Add("@strPensionFundName2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName2", SqlDbType.NVarChar).Value = vobjTempPayslipPensions.strPensionFundName2;
				}

				rcmd.Parameters.Add("@dblMPEE2", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPEE2;

				rcmd.Parameters.Add("@dblMPER2", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPER2;

				if (vobjTempPayslipPensions.strPensionFundName3 == null)
				{
					rcmd.Parameters.Add("@strPensionFundName3", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPensionFundName3", SqlDbType.NVarChar).Value = vobjTempPayslipPensions.strPensionFundName3;
				}

				rcmd.Parameters.Add("@dblMPEE3", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPEE3;

				rcmd.Parameters.Add("@dblMPER3", SqlDbType.Float).Value = vobjTempPayslipPensions.dblMPER3;

				// Last parameter, written without any default substitution.
				rcmd.Parameters.Add("@lngPensionCalculationOperation", SqlDbType.Int).Value = vobjTempPayslipPensions.lngPensionCalculationOperation;
			} // try
			catch (SqlException sq)
			{
				e = false;
				throw sq;
			}
			catch (Exception ex)
			{
				e = false;
				throw ex;
			}
			// Returns true once all parameters are on rcmd; failures leave through the rethrows
			// above.
			return e;
		}

	}
}
