/*
 * Fills a caller's SqlCommand with the named parameters for a pay-frequency lookup record, from
 * either a typed dataset row or a list object, ready for an insert or update stored procedure.
 * Both overloads append the same parameters in the same order: @lngPK only for an Update, then
 * sort order, modifiable flag, pay-frequency text, lngenmPayFrequency and the previous-year link.
 * Null or unset values are replaced with 0, false or "", so no parameter is sent as DBNull. The
 * caller owns the command and executes it after this call.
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
    internal class clsDALLUPayFrequencyParameter
	{
        /// <summary>
        /// normal function to set up Insert/Update parameter
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUPayFrequency.tblLUPayFrequencyRow vdrLUPayFrequency, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Stays true on a normal return; failures leave through the rethrown exception, not
            // through this flag.
            bool blnOK = true;
            try
            {
                // The key parameter is added only for Update; an Insert gets no @lngPK at all.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUPayFrequency.lngPKLUPayFrequency;
                }

				// IsNull guards each read because a typed-dataset property throws when its column
				// holds DBNull. Example: a row whose sort order is null sends @lngSortOrder = 0.
				if (vdrLUPayFrequency.IsNull("lngSortOrder"))
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUPayFrequency.lngSortOrder;
				}

				if (vdrLUPayFrequency.IsNull("blnModifiable"))
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUPayFrequency.blnModifiable;
				}

				// A null text column is sent as an empty string, never as NULL.
				if (vdrLUPayFrequency.IsNull("strPayFrequency"))
				{
					rcmd.Parameters.Add("@strPayFrequency", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPayFrequency", SqlDbType.NVarChar).Value = vdrLUPayFrequency.strPayFrequency;
				}

				// A null lngenmPayFrequency and a null previous-year link are both sent as 0.
				if (vdrLUPayFrequency.IsNull("lngenmPayFrequency"))
				{
					rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = vdrLUPayFrequency.lngenmPayFrequency;
				}

				if (vdrLUPayFrequency.IsNull("lngFKLUPayFrequencyPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequencyPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequencyPreviousYear", SqlDbType.Int).Value = vdrLUPayFrequency.lngFKLUPayFrequencyPreviousYear;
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
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.LUPayFrequency vobjLUPayFrequency, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnOK = true;
            try
            {
                // The key is sent as stored for an Update, with no zero test, and is added before
                // all other parameters.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUPayFrequency.lngPKLUPayFrequency;
                }

				// For plain fields the branch does not change the value: a zero is sent as 0 and
				// anything else unchanged. The same applies to the flag, lngenmPayFrequency and
				// the previous-year link.
				if (vobjLUPayFrequency.lngSortOrder == 0)
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUPayFrequency.lngSortOrder;
				}

				if (vobjLUPayFrequency.blnModifiable == false)
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUPayFrequency.blnModifiable;
				}

				// Only the string can be null here; null becomes "", the same value the row
				// overload sends for a DBNull column.
				if (vobjLUPayFrequency.strPayFrequency == null)
				{
					rcmd.Parameters.Add("@strPayFrequency", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPayFrequency", SqlDbType.NVarChar).Value = vobjLUPayFrequency.strPayFrequency;
				}

				if (vobjLUPayFrequency.lngenmPayFrequency == 0)
				{
					rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = vobjLUPayFrequency.lngenmPayFrequency;
				}

				if (vobjLUPayFrequency.lngFKLUPayFrequencyPreviousYear == 0)
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequencyPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequencyPreviousYear", SqlDbType.Int).Value = vobjLUPayFrequency.lngFKLUPayFrequencyPreviousYear;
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
