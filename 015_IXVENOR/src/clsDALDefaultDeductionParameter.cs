/*
 * Copies the fields of a default-deduction record onto a SqlCommand as named, typed parameters,
 * taken either from a dataset row or from a DefaultDeduction object. Both overloads add the same
 * nine field parameters in the same order. @lngPK comes first, but only when the operation is
 * Update, so one command text can be filled from either source. The row overload turns DBNull
 * columns into 0 or false, while the object overload passes its values through unchanged. Any
 * exception is rethrown, so a returned true means every parameter was appended.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
     internal class clsDALDefaultDeductionParameter
     {
          public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstDefaultDeduction.tblDefaultDeductionRow vdrDefaultDeduction, clsEnum.enmSQLOperation venmSQLOperation)
          {

               bool blnReturn = true;
               try
               {
                    // Only an update adds the key, so an insert gets nine parameters and an update
                    // gets ten. The key is read without a null check, so an update row must
                    // already carry it.
                    if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    {
                         // SqlClient binds parameters by name, so these names must agree with the
                         // ones in the command text or procedure, whatever their order.
                         rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrDefaultDeduction.lngPKDefaultDeduction;
                    }

                    // IsNull looks the column up by this string, which must match the table's
                    // column name exactly. An unknown name makes the row throw, and that exception
                    // is rethrown below.
                    if (vdrDefaultDeduction.IsNull("lngFKDefaultCompany"))
                    {
                         rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = vdrDefaultDeduction.lngFKDefaultCompany;
                    }
                    if (vdrDefaultDeduction.IsNull("lngFKDefaultDeductionPreviousYear"))
                    {
                         rcmd.Parameters.Add("@lngFKDefaultDeductionPreviousYear", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@lngFKDefaultDeductionPreviousYear", SqlDbType.Int).Value = vdrDefaultDeduction.lngFKDefaultDeductionPreviousYear;
                    }
                    // Flags go in as SqlDbType.Bit, and a missing flag is sent as false, not as
                    // unknown.
                    if (vdrDefaultDeduction.IsNull("blnTax"))
                    {
                         rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vdrDefaultDeduction.blnTax;
                    }
                    if (vdrDefaultDeduction.IsNull("blnNIC"))
                    {
                         rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vdrDefaultDeduction.blnNIC;
                    }
                    if (vdrDefaultDeduction.IsNull("blnPension"))
                    {
                         rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vdrDefaultDeduction.blnPension;
                    }
                    if (vdrDefaultDeduction.IsNull("blnHoliday"))
                    {
                         rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vdrDefaultDeduction.blnHoliday;
                    }
                    if (vdrDefaultDeduction.IsNull("blnHolidayCredits"))
                    {
                         rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vdrDefaultDeduction.blnHolidayCredits;
                    }
                    if (vdrDefaultDeduction.IsNull("blnQualifyingEarnings"))
                    {
                         rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vdrDefaultDeduction.blnQualifyingEarnings;
                    }
                    if (vdrDefaultDeduction.IsNull("blnBACSDeduction"))
                    {
                         rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = false;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = vdrDefaultDeduction.blnBACSDeduction;
                    }

               }
               catch (SqlException rse)
               {
                    // Both catch blocks rethrow, so a failure reaches the caller as the exception
                    // and not as a false return.
                    blnReturn = false;
                    throw rse;
               }
               catch (Exception ex)
               {
                    blnReturn = false;
                    throw ex;
               }
               // Parameters added before a failure stay on rcmd, since nothing here removes them.
               return blnReturn;
          }
          /// <summary>
          /// Fills rcmd from a DefaultDeduction object with the same names, types and order as the
          /// row overload, but with no null substitution: each property value is assigned as it
          /// stands. A null vobjDefaultDeduction or rcmd raises an exception that is rethrown to
          /// the caller.
          /// </summary>
          public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, DefaultDeduction vobjDefaultDeduction, clsEnum.enmSQLOperation venmSQLOperation)
          {

               bool blnReturn = true;
               try
               {
                    if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    {
                         rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjDefaultDeduction.lngPKDefaultDeduction;
                    }

                    rcmd.Parameters.Add("@lngFKDefaultCompany", SqlDbType.Int).Value = vobjDefaultDeduction.lngFKDefaultCompany;

                    rcmd.Parameters.Add("@lngFKDefaultDeductionPreviousYear", SqlDbType.Int).Value = vobjDefaultDeduction.lngFKDefaultDeductionPreviousYear;

                    rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vobjDefaultDeduction.blnTax;

                    rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vobjDefaultDeduction.blnNIC;

                    rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vobjDefaultDeduction.blnPension;

                    rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vobjDefaultDeduction.blnHoliday;

                    rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vobjDefaultDeduction.blnHolidayCredits;

                    rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vobjDefaultDeduction.blnQualifyingEarnings;

                    rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = vobjDefaultDeduction.blnBACSDeduction;

               }
               catch (SqlException rse)
               {
                    blnReturn = false;
                    throw rse;
               }
               catch (Exception ex)
               {
                    blnReturn = false;
                    throw ex;
               }
               return blnReturn;
          }
     }
}
