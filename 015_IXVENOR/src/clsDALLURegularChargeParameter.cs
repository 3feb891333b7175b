/*
 * Copies one LURegularCharge record onto a SqlCommand, from either a typed dataset row or a
 * list-table object, and both SetParameter overloads use matching parameter names, SqlDbTypes and
 * order. The operation argument decides whether a key parameter is added: only Update adds @lngPK,
 * ahead of the field parameters. A missing value, DBNull in the row or null in the object, becomes
 * an empty string for the NVarChar name, false for the Bit flags and 0 for the Int and Float
 * values. Both methods only append parameters and rethrow any exception.
 */
using IXVENOR.Datasets.Standard ;

/// <summary>
/// summary Description for clsDALLURegularChargeParameter
/// </summary>
namespace IXVENOR
{
    /// <summary>
    /// Has no fields; both overloads work only on their arguments.
    /// </summary>
    internal class clsDALLURegularChargeParameter
    {
        /// <summary>
        /// Row overload: each column is tested with IsNull by name before its typed property is
        /// read, and a column name the table lacks makes IsNull throw, which is rethrown to the
        /// caller.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstLURegularCharge.tblLURegularChargeRow vdrLURegularCharge, clsEnum.enmSQLOperation venmSQLOperation  )
        {
            bool e = true ;

            try
            {
                // Only Update adds the key, and it comes first. Example: Update on a row whose
                // lngPKLURegularCharge is 12 yields @lngPK = 12 followed by the eight field
                // parameters; any other operation yields just the eight.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrLURegularCharge.lngPKLURegularCharge;
                }
            

           // The field parameters from here on are added for every operation, in the same order.
           if (!vdrLURegularCharge.IsNull("strName"))
           {
               rcmd.Parameters.Add("@strName", System.Data.SqlDbType.NVarChar).Value = vdrLURegularCharge.strName;
           }
           else
           {
               rcmd.Parameters.Add("@strName", System.Data.SqlDbType.NVarChar).Value = "";
           }
           // Bit flags fall back to false, so a DBNull flag and an explicit false are sent the
           // same way.
           if (!vdrLURegularCharge.IsNull("blnDeletable"))
           {
               rcmd.Parameters.Add("@blnDeletable", System.Data.SqlDbType.Bit).Value = vdrLURegularCharge.blnDeletable;
           }
           else
           {
               rcmd.Parameters.Add("@blnDeletable", System.Data.SqlDbType.Bit).Value = false;
           }
           if (!vdrLURegularCharge.IsNull("dblAmount"))
           {
               rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = vdrLURegularCharge.dblAmount;
           }
           else
           {
               rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = 0d;
           }
           // The lngenm columns are sent as plain Int values; nothing here checks them against any
           // enum range.
           if (!vdrLURegularCharge.IsNull("lngenmAmountType"))
           {
               rcmd.Parameters.Add("@lngenmAmountType", System.Data.SqlDbType.Int).Value = vdrLURegularCharge.lngenmAmountType;
           }
           else
           {
               rcmd.Parameters.Add("@lngenmAmountType", System.Data.SqlDbType.Int).Value = 0;
           }
           if (!vdrLURegularCharge.IsNull("lngenmRegularChargeType"))
           {
               rcmd.Parameters.Add("@lngenmRegularChargeType", System.Data.SqlDbType.Int).Value = vdrLURegularCharge.lngenmRegularChargeType;
           }
           else
           {
               rcmd.Parameters.Add("@lngenmRegularChargeType", System.Data.SqlDbType.Int).Value = 0;
           }
           if (!vdrLURegularCharge.IsNull("lngenmRegularChargeSystemID"))
           {
               rcmd.Parameters.Add("@lngenmRegularChargeSystemID", System.Data.SqlDbType.Int).Value = vdrLURegularCharge.lngenmRegularChargeSystemID;
           }
           else
           {
               rcmd.Parameters.Add("@lngenmRegularChargeSystemID", System.Data.SqlDbType.Int).Value = 0;
           }
           if (!vdrLURegularCharge.IsNull("blnDiscountable"))
           {
               rcmd.Parameters.Add("@blnDiscountable", System.Data.SqlDbType.Bit).Value = vdrLURegularCharge.blnDiscountable;
           }
           else
           {
               rcmd.Parameters.Add("@blnDiscountable", System.Data.SqlDbType.Bit).Value = false;
           }
           // lngFKLURegularChargePreviousYear falls back to 0 when DBNull, so the command receives
           // 0 rather than NULL for a record with no value there.
           if (!vdrLURegularCharge.IsNull("lngFKLURegularChargePreviousYear"))
           {
               rcmd.Parameters.Add("@lngFKLURegularChargePreviousYear", System.Data.SqlDbType.Int).Value = vdrLURegularCharge.lngFKLURegularChargePreviousYear;
           }
           else
           {
               rcmd.Parameters.Add("@lngFKLURegularChargePreviousYear", System.Data.SqlDbType.Int).Value = 0;
           }
            }
            catch (System.Data.SqlClient.SqlException e1){
		        // Both handlers rethrow; parameters added before a failure remain on the command.
		        e = false ;
                throw e1 ;
	        }
            catch (System.Exception e2){
		        e = false ;
                throw e2 ;
	        }

            // Only reached after every Add has succeeded, so the result is true.
            return e ;

        }

        /// <summary>
        /// Object overload with the same names, types, order and defaults as the row overload,
        /// using a null test in place of IsNull; the object itself must not be null, or its first
        /// member read throws.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Lists.Table.LURegularCharge vobjLURegularCharge, clsEnum.enmSQLOperation venmSQLOperation )
        {
            bool e = true;

            try
            {
                // As in the row overload, @lngPK is added only for Update and comes before the
                // field parameters.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjLURegularCharge.lngPKLURegularCharge;
                }

                if (vobjLURegularCharge.strName != null)
                {
                    rcmd.Parameters.Add("@strName", System.Data.SqlDbType.NVarChar).Value = vobjLURegularCharge.strName;
                }
                else
                {
                    rcmd.Parameters.Add("@strName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                if (vobjLURegularCharge.blnDeletable != null)
                {
                    rcmd.Parameters.Add("@blnDeletable", System.Data.SqlDbType.Bit).Value = vobjLURegularCharge.blnDeletable;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeletable", System.Data.SqlDbType.Bit).Value = false;
                }
                if (vobjLURegularCharge.dblAmount != null)
                {
                    rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = vobjLURegularCharge.dblAmount;
                }
                else
                {
                    // The Float default is the int literal 0 here, while the row overload uses 0d;
                    // the declared SqlDbType.Float sets the parameter type either way.
                    rcmd.Parameters.Add("@dblAmount", System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjLURegularCharge.lngenmAmountType != null)
                {
                    rcmd.Parameters.Add("@lngenmAmountType", System.Data.SqlDbType.Int).Value = vobjLURegularCharge.lngenmAmountType;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmAmountType", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjLURegularCharge.lngenmRegularChargeType != null)
                {
                    rcmd.Parameters.Add("@lngenmRegularChargeType", System.Data.SqlDbType.Int).Value = vobjLURegularCharge.lngenmRegularChargeType;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmRegularChargeType", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjLURegularCharge.lngenmRegularChargeSystemID != null)
                {
                    rcmd.Parameters.Add("@lngenmRegularChargeSystemID", System.Data.SqlDbType.Int).Value = vobjLURegularCharge.lngenmRegularChargeSystemID;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmRegularChargeSystemID", System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjLURegularCharge.blnDiscountable != null)
                {
                    rcmd.Parameters.Add("@blnDiscountable", System.Data.SqlDbType.Bit).Value = vobjLURegularCharge.blnDiscountable;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDiscountable", System.Data.SqlDbType.Bit).Value = false;
                }
                if (vobjLURegularCharge.lngFKLURegularChargePreviousYear != null)
                {
                    rcmd.Parameters.Add("@lngFKLURegularChargePreviousYear", System.Data.SqlDbType.Int).Value = vobjLURegularCharge.lngFKLURegularChargePreviousYear;
                }
                else
                {
                    // Last parameter, matching the row overload's final Add, so both overloads
                    // leave the same collection on the command.
                    rcmd.Parameters.Add("@lngFKLURegularChargePreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
            }
            catch (System.Data.SqlClient.SqlException e1)
            {
                e = false;
                throw e1;
            }
            catch (System.Exception e2)
            {
                e = false;
                throw e2;
            }

            return e;
        }

    }
}
