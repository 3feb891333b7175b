/*
 * Fills a caller's SqlCommand with the named parameters for a bank lookup record, taken either
 * from a typed dataset row or from a list object, so the caller can run its insert or update
 * stored procedure. Both overloads append to the command passed by reference in the same order:
 * @lngPK only for an Update, then sort order, modifiable flag, bank name, sort code, branch and
 * the previous-year link. Missing values become 0, false or an empty string, so none of these
 * parameters carries DBNull. The caller supplies the command, chooses the operation and executes
 * the command afterwards.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// This class is used in order to 
    ///   set up some Add(Insert) / Set(Update) Store Procedure parameters
    /// </summary>
    internal class clsDALLUBankParameter
	{
        /// <summary>
        /// normal function to set up Insert/Update parameter
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUBank.tblLUBankRow vdrLUBank, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // The method only returns normally with true; any failure reaches the caller as an
            // exception instead.
            bool blnOK = true;
            try
            {
                // Only an Update sends the key, so an Insert command gets one parameter fewer.
                // Parameters are appended to whatever the command already holds.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUBank.lngPKLUBank;
                }

				// IsNull is tested before the typed property is read, because reading a DBNull
				// column through a typed-dataset property throws. Example: an inserted row with no
				// sort order yields @lngSortOrder = 0 and no @lngPK.
				if (vdrLUBank.IsNull("lngSortOrder"))
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUBank.lngSortOrder;
				}

				if (vdrLUBank.IsNull("blnModifiable"))
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUBank.blnModifiable;
				}

				// Null text columns are sent as an empty string, so the procedure sees "" rather
				// than NULL for name, sort code and branch.
				if (vdrLUBank.IsNull("strBankName"))
				{
					rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = vdrLUBank.strBankName;
				}

				if (vdrLUBank.IsNull("strBankSortCode"))
				{
					rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = vdrLUBank.strBankSortCode;
				}

				if (vdrLUBank.IsNull("strBankBranch"))
				{
					rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = vdrLUBank.strBankBranch;
				}

				// A row with no previous-year bank sends 0 for the link rather than DBNull.
				if (vdrLUBank.IsNull("lngFKLUBankPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKLUBankPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUBankPreviousYear", SqlDbType.Int).Value = vdrLUBank.lngFKLUBankPreviousYear;
				}
			}
            catch (SqlException rcSQLException)
            {
                blnOK = false;
                throw (rcSQLException);
            }
            catch(Exception rcException)
            {
                blnOK = false;
                throw (rcException);
            }

            return blnOK;
        }

        /// <summary>
        /// class function to set up Insert/Update parameter
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.LUBank vobjLUBank, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnOK = true;
            try
            {
                // As in the row overload, @lngPK comes first and only for an Update; the key is
                // sent as stored, even when it is 0.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUBank.lngPKLUBank;
                }

				// Plain fields have no null state, so this test only picks a branch: 0 is sent as
				// 0 and any other sort order as it stands. The flag and the previous-year link
				// below behave the same way.
				if (vobjLUBank.lngSortOrder == 0)
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUBank.lngSortOrder;
				}

				if (vobjLUBank.blnModifiable == false)
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUBank.blnModifiable;
				}

				// Strings are the only fields here that can be null; a null name, sort code or
				// branch is sent as "", matching what the row overload sends for a DBNull column.
				if (vobjLUBank.strBankName == null)
				{
					rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = vobjLUBank.strBankName;
				}

				if (vobjLUBank.strBankSortCode == null)
				{
					rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = vobjLUBank.strBankSortCode;
				}

				if (vobjLUBank.strBankBranch == null)
				{
					rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = vobjLUBank.strBankBranch;
				}

				if (vobjLUBank.lngFKLUBankPreviousYear == 0)
				{
					rcmd.Parameters.Add("@lngFKLUBankPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUBankPreviousYear", SqlDbType.Int).Value = vobjLUBank.lngFKLUBankPreviousYear;
				}
			}
            catch (SqlException rcSQLException)
            {
                blnOK = false;
                throw (rcSQLException);
            }
            catch(Exception rcException)
            {
                blnOK = false;
                throw (rcException);
            }

            return blnOK;
        }
    }
}
