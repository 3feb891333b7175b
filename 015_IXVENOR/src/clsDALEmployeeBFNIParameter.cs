/*
 * Copies an employee BFNI record onto a SqlCommand as named parameters, taken either from a
 * dataset row or from an EmployeeBFNI object. Each overload appends the same 27 field parameters
 * in the same order. They are preceded by @lngPK only when the operation is Update, so one command
 * text serves both sources. The four lng* fields go in as SqlDbType.Int and the 23 dbl* fields as
 * SqlDbType.Float. The row overload substitutes 0 or 0D for DBNull columns, while the object
 * overload assigns values as they stand; exceptions are rethrown, so true means all parameters
 * were added.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
     internal class clsDALEmployeeBFNIParameter
     {
          public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstEmployeeBFNI.tblEmployeeBFNIRow vdrEmployeeBFNI, clsEnum.enmSQLOperation venmSQLOperation)
          {

               bool blnReturn = true;
               try
               {
                    // The key is read straight from the row without a null test, so an update
                    // needs a row whose lngPKEmployeeBFNI is already set. For any other operation
                    // @lngPK is left off the command entirely.
                    if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    {
                         rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEmployeeBFNI.lngPKEmployeeBFNI;
                    }

                    // Column names are passed to IsNull as strings and must match the table
                    // exactly. An unknown name makes the row throw, and that exception reaches the
                    // caller through the general catch below.
                    if (vdrEmployeeBFNI.IsNull("lngFKEmployee"))
                    {
                         rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         // A present value is passed through as it is; nothing here checks that it
                         // refers to an existing employee.
                         rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrEmployeeBFNI.lngFKEmployee;
                    }
                    if (vdrEmployeeBFNI.IsNull("lngFKLUNICode"))
                    {
                         rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vdrEmployeeBFNI.lngFKLUNICode;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIGross"))
                    {
                         // 0D is a double, the CLR type that SqlDbType.Float maps to, so the
                         // substitute matches the parameter type.
                         rcmd.Parameters.Add("@dblNIGross", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIGross", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIGross;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIEe"))
                    {
                         rcmd.Parameters.Add("@dblNIEe", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIEe", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIEe;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIEr"))
                    {
                         rcmd.Parameters.Add("@dblNIEr", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIEr", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIEr;
                    }
                    // A null total becomes 0 on its own and is not worked out from dblNIEe and
                    // dblNIEr. The three sent values can therefore disagree when only some columns
                    // are null.
                    if (vdrEmployeeBFNI.IsNull("dblNITotal"))
                    {
                         rcmd.Parameters.Add("@dblNITotal", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNITotal", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNITotal;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIEeRebate"))
                    {
                         rcmd.Parameters.Add("@dblNIEeRebate", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIEeRebate", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIEeRebate;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIErRebate"))
                    {
                         rcmd.Parameters.Add("@dblNIErRebate", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIErRebate", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIErRebate;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblNIEarnings"))
                    {
                         rcmd.Parameters.Add("@dblNIEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblNIEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblNIEarnings;
                    }
                    // Each of the following earnings columns is handled separately. A null one is
                    // sent as 0 while the others keep their values, and no check here ties them to
                    // dblNIEarnings or dblNIGross.
                    if (vdrEmployeeBFNI.IsNull("dblLELToETEarnings"))
                    {
                         rcmd.Parameters.Add("@dblLELToETEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblLELToETEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblLELToETEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblETToUELEarnings"))
                    {
                         rcmd.Parameters.Add("@dblETToUELEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblETToUELEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblETToUELEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblAboveUEL"))
                    {
                         rcmd.Parameters.Add("@dblAboveUEL", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblAboveUEL", SqlDbType.Float).Value = vdrEmployeeBFNI.dblAboveUEL;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblUpToLELEarnings"))
                    {
                         rcmd.Parameters.Add("@dblUpToLELEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblUpToLELEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblUpToLELEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblLELToEeTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblLELToEeTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblLELToEeTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblLELToEeTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblEeTToErTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblEeTToErTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblEeTToErTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblEeTToErTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblErTToUELEarnings"))
                    {
                         rcmd.Parameters.Add("@dblErTToUELEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblErTToUELEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblErTToUELEarnings;
                    }
                    // lngNICodeOrder is an Int column among the Float ones, so its null case uses
                    // the int literal 0 rather than 0D.
                    if (vdrEmployeeBFNI.IsNull("lngNICodeOrder"))
                    {
                         rcmd.Parameters.Add("@lngNICodeOrder", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@lngNICodeOrder", SqlDbType.Int).Value = vdrEmployeeBFNI.lngNICodeOrder;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblET2UAP"))
                    {
                         rcmd.Parameters.Add("@dblET2UAP", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblET2UAP", SqlDbType.Float).Value = vdrEmployeeBFNI.dblET2UAP;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblUAP2UEL"))
                    {
                         rcmd.Parameters.Add("@dblUAP2UEL", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblUAP2UEL", SqlDbType.Float).Value = vdrEmployeeBFNI.dblUAP2UEL;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblLELToSecTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblLELToSecTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblLELToSecTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblLELToSecTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblSecTToPriTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblSecTToPriTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblSecTToPriTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblSecTToPriTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblPriTToUAPEarnings"))
                    {
                         rcmd.Parameters.Add("@dblPriTToUAPEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblPriTToUAPEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblPriTToUAPEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblLELToPriTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblLELToPriTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblLELToPriTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblLELToPriTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblPriTToSecTEarnings"))
                    {
                         rcmd.Parameters.Add("@dblPriTToSecTEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblPriTToSecTEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblPriTToSecTEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblSecTToUAPEarnings"))
                    {
                         rcmd.Parameters.Add("@dblSecTToUAPEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblSecTToUAPEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblSecTToUAPEarnings;
                    }
                    if (vdrEmployeeBFNI.IsNull("dblSecTToUELEarnings"))
                    {
                         rcmd.Parameters.Add("@dblSecTToUELEarnings", SqlDbType.Float).Value = 0D;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@dblSecTToUELEarnings", SqlDbType.Float).Value = vdrEmployeeBFNI.dblSecTToUELEarnings;
                    }
                    // A null previous-year link is sent as 0, like the other foreign keys here, so
                    // the command receives the same 0 for an empty link and for a link of 0.
                    if (vdrEmployeeBFNI.IsNull("lngFKEmployeeBFNIPreviousYear"))
                    {
                         rcmd.Parameters.Add("@lngFKEmployeeBFNIPreviousYear", SqlDbType.Int).Value = 0;
                    }
                    else
                    {
                         rcmd.Parameters.Add("@lngFKEmployeeBFNIPreviousYear", SqlDbType.Int).Value = vdrEmployeeBFNI.lngFKEmployeeBFNIPreviousYear;
                    }

               }
               catch (SqlException rse)
               {
                    // Both catch blocks rethrow, so callers get failures as exceptions. Parameters
                    // appended before the failing one remain on rcmd.
                    blnReturn = false;
                    throw rse;
               }
               catch (Exception ex)
               {
                    blnReturn = false;
                    throw ex;
               }
               // Reached only when every parameter was added, so the result on this path is true.
               return blnReturn;
          }
          /// <summary>
          /// Fills rcmd from an EmployeeBFNI object with the same 27 names, types and order as the
          /// row overload. Each property is assigned directly with no DBNull substitution, so
          /// whatever the object holds is what the command sends. A null vobjEmployeeBFNI makes the
          /// first property read throw, and that exception is rethrown.
          /// </summary>
          public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, EmployeeBFNI vobjEmployeeBFNI, clsEnum.enmSQLOperation venmSQLOperation)
          {

               bool blnReturn = true;
               try
               {
                    // Same rule as the row overload: the key is added for Update only and always
                    // first, so an update produces 28 parameters and any other operation produces
                    // 27.
                    if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    {
                         rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEmployeeBFNI.lngPKEmployeeBFNI;
                    }

                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjEmployeeBFNI.lngFKEmployee;

                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vobjEmployeeBFNI.lngFKLUNICode;

                    // No rounding or conversion happens here; each value goes to its Float
                    // parameter exactly as read from the object.
                    rcmd.Parameters.Add("@dblNIGross", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIGross;

                    rcmd.Parameters.Add("@dblNIEe", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIEe;

                    rcmd.Parameters.Add("@dblNIEr", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIEr;

                    rcmd.Parameters.Add("@dblNITotal", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNITotal;

                    rcmd.Parameters.Add("@dblNIEeRebate", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIEeRebate;

                    rcmd.Parameters.Add("@dblNIErRebate", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIErRebate;

                    rcmd.Parameters.Add("@dblNIEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblNIEarnings;

                    rcmd.Parameters.Add("@dblLELToETEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblLELToETEarnings;

                    rcmd.Parameters.Add("@dblETToUELEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblETToUELEarnings;

                    rcmd.Parameters.Add("@dblAboveUEL", SqlDbType.Float).Value = vobjEmployeeBFNI.dblAboveUEL;

                    rcmd.Parameters.Add("@dblUpToLELEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblUpToLELEarnings;

                    rcmd.Parameters.Add("@dblLELToEeTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblLELToEeTEarnings;

                    rcmd.Parameters.Add("@dblEeTToErTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblEeTToErTEarnings;

                    rcmd.Parameters.Add("@dblErTToUELEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblErTToUELEarnings;

                    // This Int parameter sits among the Float ones in the same place as in the row
                    // overload. The two overloads must stay in step when a field is added or
                    // moved.
                    rcmd.Parameters.Add("@lngNICodeOrder", SqlDbType.Int).Value = vobjEmployeeBFNI.lngNICodeOrder;

                    rcmd.Parameters.Add("@dblET2UAP", SqlDbType.Float).Value = vobjEmployeeBFNI.dblET2UAP;

                    rcmd.Parameters.Add("@dblUAP2UEL", SqlDbType.Float).Value = vobjEmployeeBFNI.dblUAP2UEL;

                    rcmd.Parameters.Add("@dblLELToSecTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblLELToSecTEarnings;

                    rcmd.Parameters.Add("@dblSecTToPriTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblSecTToPriTEarnings;

                    rcmd.Parameters.Add("@dblPriTToUAPEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblPriTToUAPEarnings;

                    rcmd.Parameters.Add("@dblLELToPriTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblLELToPriTEarnings;

                    rcmd.Parameters.Add("@dblPriTToSecTEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblPriTToSecTEarnings;

                    rcmd.Parameters.Add("@dblSecTToUAPEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblSecTToUAPEarnings;

                    rcmd.Parameters.Add("@dblSecTToUELEarnings", SqlDbType.Float).Value = vobjEmployeeBFNI.dblSecTToUELEarnings;

                    // This is the last parameter in both overloads. A new field should be added to
                    // both, so rows and objects keep producing the same parameter set.
                    rcmd.Parameters.Add("@lngFKEmployeeBFNIPreviousYear", SqlDbType.Int).Value = vobjEmployeeBFNI.lngFKEmployeeBFNIPreviousYear;

               }
               catch (SqlException rse)
               {
                    // As in the row overload, the exception is rethrown after this flag is set, so
                    // failure reaches the caller as an exception.
                    blnReturn = false;
                    throw rse;
               }
               catch (Exception ex)
               {
                    blnReturn = false;
                    throw ex;
               }
               // The method returns true whenever it completes without throwing.
               return blnReturn;
          }
     }
}
