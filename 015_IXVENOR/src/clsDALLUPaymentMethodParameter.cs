/*
 * Fills a caller's SqlCommand with the named parameters for a payment-method lookup record, taken
 * from a typed dataset row or from a list object, before an insert or update stored procedure
 * runs. Both overloads append parameters in one order: @lngPK only for an Update, then sort order,
 * modifiable flag, payment-method text, lngenmPaymentMethod and the previous-year link. Absent
 * values are replaced with 0, false or "", so no parameter is DBNull. The command is passed by
 * reference, and the caller executes it afterwards.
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
    internal class clsDALLUPaymentMethodParameter
	{
        /// <summary>
        /// normal function to set up Insert/Update parameter
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstLUPaymentMethod.tblLUPaymentMethodRow vdrLUPaymentMethod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Returned as true whenever the method finishes; every failure surfaces as an
            // exception.
            bool blnOK = true;
            try
            {
                // An Insert sends no key parameter; only an Update adds @lngPK, and it adds it
                // first.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrLUPaymentMethod.lngPKLUPaymentMethod;
                }

				// Each column is tested with IsNull because reading a DBNull column through its
				// typed property throws. Example: a null blnModifiable column sends @blnModifiable
				// = false.
				if (vdrLUPaymentMethod.IsNull("lngSortOrder"))
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrLUPaymentMethod.lngSortOrder;
				}

				if (vdrLUPaymentMethod.IsNull("blnModifiable"))
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrLUPaymentMethod.blnModifiable;
				}

				// Null payment-method text is sent as "", never as NULL.
				if (vdrLUPaymentMethod.IsNull("strPaymentMethod"))
				{
					rcmd.Parameters.Add("@strPaymentMethod", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPaymentMethod", SqlDbType.NVarChar).Value = vdrLUPaymentMethod.strPaymentMethod;
				}

				// A null lngenmPaymentMethod or previous-year link is sent as 0.
				if (vdrLUPaymentMethod.IsNull("lngenmPaymentMethod"))
				{
					rcmd.Parameters.Add("@lngenmPaymentMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPaymentMethod", SqlDbType.Int).Value = vdrLUPaymentMethod.lngenmPaymentMethod;
				}

				if (vdrLUPaymentMethod.IsNull("lngFKLUPaymentMethodPreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethodPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethodPreviousYear", SqlDbType.Int).Value = vdrLUPaymentMethod.lngFKLUPaymentMethodPreviousYear;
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
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.LUPaymentMethod vobjLUPaymentMethod, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnOK = true;
            try
            {
                // For an Update the key is sent as stored, even when it is 0, ahead of the other
                // parameters.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
      				rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjLUPaymentMethod.lngPKLUPaymentMethod;
                }

				// Plain fields cannot be null, so each branch sends the same value: 0 as 0,
				// anything else unchanged. This also holds for the flag, lngenmPaymentMethod and
				// the previous-year link.
				if (vobjLUPaymentMethod.lngSortOrder == 0)
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vobjLUPaymentMethod.lngSortOrder;
				}

				if (vobjLUPaymentMethod.blnModifiable == false)
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjLUPaymentMethod.blnModifiable;
				}

				// A null string is the only value replaced here; it becomes "", matching the row
				// overload's handling of a DBNull column.
				if (vobjLUPaymentMethod.strPaymentMethod == null)
				{
					rcmd.Parameters.Add("@strPaymentMethod", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPaymentMethod", SqlDbType.NVarChar).Value = vobjLUPaymentMethod.strPaymentMethod;
				}

				if (vobjLUPaymentMethod.lngenmPaymentMethod == 0)
				{
					rcmd.Parameters.Add("@lngenmPaymentMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPaymentMethod", SqlDbType.Int).Value = vobjLUPaymentMethod.lngenmPaymentMethod;
				}

				if (vobjLUPaymentMethod.lngFKLUPaymentMethodPreviousYear == 0)
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethodPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethodPreviousYear", SqlDbType.Int).Value = vobjLUPaymentMethod.lngFKLUPaymentMethodPreviousYear;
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
