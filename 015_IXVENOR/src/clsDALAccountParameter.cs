/*
 * Fills a SqlCommand's parameter collection from one account, given either as a typed dataset row
 * or as a list object, so that the same insert or update statement can be run from either source.
 * Both overloads append the same four column parameters in the same order, and add @lngPK in front
 * of them only for an update. A missing value is never sent as a database null: integers fall back
 * to 0 and the identifier to an empty string. The command is changed in place, so the caller
 * builds the command, calls SetParameter once, and then executes it.
 */
using System;
using System.Data;
using System.Data.SqlClient;


namespace IXVENOR
{
    internal class clsDALAccountParameter
	{
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
				// An insert gets no @lngPK, so the statement for an insert must not refer to it.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrAccount.lngPKAccount;
                }

				// A null foreign key is sent as 0, so a stored 0 means both "none" and a literal
				// key of 0.
				if (vdrAccount.IsNull("lngFKCredential"))
				{
					rcmd.Parameters.Add("@lngFKCredential", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKCredential", SqlDbType.Int).Value = vdrAccount.lngFKCredential;
                }


				if (vdrAccount.IsNull("lngenmAccountType"))
				{
					rcmd.Parameters.Add("@lngenmAccountType", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmAccountType", SqlDbType.Int).Value = vdrAccount.lngenmAccountType;
                }

				if (vdrAccount.IsNull("strIdentifier"))
				{
                    rcmd.Parameters.Add("@strIdentifier", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strIdentifier", SqlDbType.NVarChar).Value = vdrAccount.strIdentifier;
                }


				if (vdrAccount.IsNull("lngFKAccountPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKAccountPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKAccountPreviousYear", SqlDbType.Int).Value = vdrAccount.lngFKAccountPreviousYear;
                }


            }

            catch (SqlException ex)
            {
                // The flag is set to false but is never returned, because the exception is thrown
                // again; callers see failure only as an exception.
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // Reached only when no exception was thrown, so this always returns true.
            return blnSuccess;

        }
        /// <summary>
        /// Object overload that mirrors the row version, with a null test on each property in place
        /// of IsNull, so both sources give identical parameter names, types and fallbacks.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.Account vobjAccount, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjAccount.lngPKAccount;
                }

				if (vobjAccount.lngFKCredential == null)
				{
					rcmd.Parameters.Add("@lngFKCredential", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKCredential", SqlDbType.Int).Value = vobjAccount.lngFKCredential;
                }


				if (vobjAccount.lngenmAccountType == null)
				{
					rcmd.Parameters.Add("@lngenmAccountType", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmAccountType", SqlDbType.Int).Value = vobjAccount.lngenmAccountType;
                }

				if (vobjAccount.strIdentifier == null)
				{
                    rcmd.Parameters.Add("@strIdentifier", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strIdentifier", SqlDbType.NVarChar).Value = vobjAccount.strIdentifier;
                }


				if (vobjAccount.lngFKAccountPreviousYear == null)
				{
					rcmd.Parameters.Add("@lngFKAccountPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKAccountPreviousYear", SqlDbType.Int).Value = vobjAccount.lngFKAccountPreviousYear;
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

            return blnSuccess;

        }
	}
}
