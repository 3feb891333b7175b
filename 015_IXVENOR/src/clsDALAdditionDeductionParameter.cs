/*
 * Fills a SqlCommand's parameter collection from one addition/deduction record, given either as a
 * typed DataSet row or as a plain object, so the caller can then run an insert or update whose
 * text names these parameters. Both overloads add the same 36 named parameters in the same order,
 * with @lngPK added first when the operation is Update, giving 37 in that case. The row overload
 * turns each null column into a fixed default (0, empty string, false, 0d or a shared default
 * date), so it never hands DBNull to the command. The object overload null-checks only its string
 * members. Each call adds to the command's collection without clearing it, and any exception is
 * rethrown to the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
namespace IXVENOR
{
   
    /// <summary>
    /// Holds no fields; each call works only on the command and record passed to it, so one
    /// instance can fill any number of commands in turn.
    /// </summary>
    internal class clsDALAdditionDeductionParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts as true and is returned only when every Add succeeds; a failure leaves
            // through the catch blocks as an exception instead of through the return.
            bool blnReturn = true;
            try
            {
                //if this is an update operation then set the PK value
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Only an update needs the key to find the existing record, so an insert gets
                    // no @lngPK and its command text must not reference it. The key is read
                    // without an IsNull check, so a row used for an update must hold a key.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrAdditionDeduction.lngPKAdditionDeduction;
                }
                if (!vdrAdditionDeduction.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrAdditionDeduction.lngFKCompany;
                }
                else
                {
                    // A missing company key is sent as 0 rather than DBNull, so the SQL receives 0
                    // and cannot tell it apart from a stored key of 0.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("lngFKGeneralLedger"))
                {
                    // SqlClient binds parameters by name, so the order of these Adds does not
                    // matter to the server, but each name must match the command text exactly.
                    rcmd.Parameters.Add("@lngFKGeneralLedger", SqlDbType.Int).Value = vdrAdditionDeduction.lngFKGeneralLedger;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKGeneralLedger", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("strDescription"))
                {
                    // No size is given, so SqlClient sizes the parameter from the length of the
                    // string it holds.
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vdrAdditionDeduction.strDescription;
                }
                else
                {
                    // Null text is sent as an empty string, not NULL, so the column receives ''
                    // for a missing description.
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";
                }
                if (!vdrAdditionDeduction.IsNull("strShortDesc"))
                {
                    rcmd.Parameters.Add("@strShortDesc", SqlDbType.NVarChar).Value = vdrAdditionDeduction.strShortDesc;
                }
                else
                {
                    rcmd.Parameters.Add("@strShortDesc", SqlDbType.NVarChar).Value = "";
                }
                if (!vdrAdditionDeduction.IsNull("blnAddition"))
                {
                    // Each flag falls back to false when its column is null, so a DBNull flag is
                    // stored as bit 0, the same as an explicit false.
                    rcmd.Parameters.Add("@blnAddition", SqlDbType.Bit).Value = vdrAdditionDeduction.blnAddition;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAddition", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnTax"))
                {
                    rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vdrAdditionDeduction.blnTax;
                }
                else
                {
                    rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnNIC"))
                {
                    rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vdrAdditionDeduction.blnNIC;
                }
                else
                {
                    rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnPension"))
                {
                    rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vdrAdditionDeduction.blnPension;
                }
                else
                {
                    rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnHoliday"))
                {
                    rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vdrAdditionDeduction.blnHoliday;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnGrossUp"))
                {
                    rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = vdrAdditionDeduction.blnGrossUp;
                }
                else
                {
                    rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("dblMultiplier"))
                {
                    // SqlDbType.Float is SQL's double-precision float; the fallback below is
                    // written as 0d so the value stays a double.
                    rcmd.Parameters.Add("@dblMultiplier", SqlDbType.Float).Value = vdrAdditionDeduction.dblMultiplier;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMultiplier", SqlDbType.Float).Value = 0d;
                }
                if (!vdrAdditionDeduction.IsNull("dblOptionalRate"))
                {
                    rcmd.Parameters.Add("@dblOptionalRate", SqlDbType.Float).Value = vdrAdditionDeduction.dblOptionalRate;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOptionalRate", SqlDbType.Float).Value = 0d;
                }
                if (!vdrAdditionDeduction.IsNull("blnReducingBalance"))
                {
                    rcmd.Parameters.Add("@blnReducingBalance", SqlDbType.Bit).Value = vdrAdditionDeduction.blnReducingBalance;
                }
                else
                {
                    rcmd.Parameters.Add("@blnReducingBalance", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnCarryForwardDeficit"))
                {
                    rcmd.Parameters.Add("@blnCarryForwardDeficit", SqlDbType.Bit).Value = vdrAdditionDeduction.blnCarryForwardDeficit;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCarryForwardDeficit", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnModifiable"))
                {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vdrAdditionDeduction.blnModifiable;
                }
                else
                {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnDisplay"))
                {
                    rcmd.Parameters.Add("@blnDisplay", SqlDbType.Bit).Value = vdrAdditionDeduction.blnDisplay;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDisplay", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("lngPayslipPriority"))
                {
                    // A null payslip priority is sent as 0.
                    rcmd.Parameters.Add("@lngPayslipPriority", SqlDbType.Int).Value = vdrAdditionDeduction.lngPayslipPriority;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayslipPriority", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("dtmLockedDate"))
                {
                    rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = vdrAdditionDeduction.dtmLockedDate;
                }
                else
                {
                    // A null date takes clsDefaultColumnValues.dtm_DEFAULT_VALUE.
                    // SqlDbType.DateTime accepts only values from the year 1753 onward, so both
                    // this default and any date held in the row must fall in that range or the
                    // command fails when it runs.
                    rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                if (!vdrAdditionDeduction.IsNull("strLockedBy"))
                {
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = vdrAdditionDeduction.strLockedBy;
                }
                else
                {
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = "";
                }
                if (!vdrAdditionDeduction.IsNull("dtmCreationDate"))
                {
                    rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = vdrAdditionDeduction.dtmCreationDate;
                }
                else
                {
                    // Creation and modification dates share the same fallback, so a row missing
                    // both sends two equal dates.
                    rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                if (!vdrAdditionDeduction.IsNull("dtmModificationDate"))
                {
                    rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = vdrAdditionDeduction.dtmModificationDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                if (!vdrAdditionDeduction.IsNull("blnBACSDeduction"))
                {
                    // Like the flags above, each of these bit columns becomes false when null.
                    rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = vdrAdditionDeduction.blnBACSDeduction;
                }
                else
                {
                    rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnHolidayCredits"))
                {
                    rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vdrAdditionDeduction.blnHolidayCredits;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnHolidayPay"))
                {
                    rcmd.Parameters.Add("@blnHolidayPay", SqlDbType.Bit).Value = vdrAdditionDeduction.blnHolidayPay;
                }
                else
                {
                    rcmd.Parameters.Add("@blnHolidayPay", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnCISDedn"))
                {
                    rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = vdrAdditionDeduction.blnCISDedn;
                }
                else
                {
                    rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("lngFKDepartment"))
                {
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vdrAdditionDeduction.lngFKDepartment;
                }
                else
                {
                    // A null department key is sent as 0, in the same way as the company and
                    // ledger keys.
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("blnUmbrellaExp"))
                {
                    rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = vdrAdditionDeduction.blnUmbrellaExp;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnVar"))
                {
                    rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = vdrAdditionDeduction.blnVar;
                }
                else
                {
                    rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnAttachableEarnings"))
                {
                    rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = vdrAdditionDeduction.blnAttachableEarnings;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnQualifyingEarnings"))
                {
                    rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vdrAdditionDeduction.blnQualifyingEarnings;
                }
                else
                {
                    rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("blnSalaryExchange"))
                {
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = vdrAdditionDeduction.blnSalaryExchange;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = false;
                }
                if (!vdrAdditionDeduction.IsNull("lngWPKAdditionDeduction"))
                {
                    rcmd.Parameters.Add("@lngWPKAdditionDeduction", SqlDbType.Int).Value = vdrAdditionDeduction.lngWPKAdditionDeduction;
                }
                else
                {
                    // A null value here is sent as 0, in the same way as the other integer keys.
                    rcmd.Parameters.Add("@lngWPKAdditionDeduction", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("lngenmPortalRowStatus"))
                {
                    // The column's raw integer is passed as Int with no mapping, and a null
                    // becomes 0.
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrAdditionDeduction.lngenmPortalRowStatus;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("lngenmPaymentType"))
                {
                    rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = vdrAdditionDeduction.lngenmPaymentType;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("lngFKAdditionDeductionPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKAdditionDeductionPreviousYear", SqlDbType.Int).Value = vdrAdditionDeduction.lngFKAdditionDeductionPreviousYear;
                }
                else
                {
                    // A null previous-year link is sent as 0.
                    rcmd.Parameters.Add("@lngFKAdditionDeductionPreviousYear", SqlDbType.Int).Value = 0;
                }
                if (!vdrAdditionDeduction.IsNull("strID"))
                {
                    // Sent as VarChar, unlike the NVarChar text fields above; a null value becomes
                    // ''.
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrAdditionDeduction.strID;
                }
                else
                {
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                }
            }
            catch (SqlException ex)
            {
                // SqlException must be caught before Exception, because C# rejects a specific
                // catch placed after a general one.
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            // Reached only after every Add has run, so the value returned here is always true.
            return blnReturn;
        }
        /// <summary>
        /// Adds the same parameters as the row overload, read from a plain object. Only the four
        /// string members (strDescription, strShortDesc, strLockedBy and strID) are checked for
        /// null and replaced by ''. Every other member is copied as it stands, so the object's own
        /// values, not defaults chosen here, reach the command.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.AdditionDeduction vobjAdditionDeduction, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnReturn = true;
            try
            {
                //if this is an update operation then set the PK value
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is added only on update, as in the row overload. Nothing checks it,
                    // so on an update the object must carry the key of the record to change.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjAdditionDeduction.lngPKAdditionDeduction;
                }
                if (true)
                {
                    // Copied directly, so whatever value the object holds, including 0, is sent as
                    // the company key.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjAdditionDeduction.lngFKCompany;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@lngFKGeneralLedger", SqlDbType.Int).Value = vobjAdditionDeduction.lngFKGeneralLedger;
                }
                if (vobjAdditionDeduction.strDescription != null)
                {
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vobjAdditionDeduction.strDescription;
                }
                else
                {
                    // A null description becomes '', so this overload and the row overload send
                    // the same value for a missing description.
                    rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";
                }
                if (vobjAdditionDeduction.strShortDesc != null)
                {
                    rcmd.Parameters.Add("@strShortDesc", SqlDbType.NVarChar).Value = vobjAdditionDeduction.strShortDesc;
                }
                else
                {
                    rcmd.Parameters.Add("@strShortDesc", SqlDbType.NVarChar).Value = "";
                }
                if (true)
                {
                    // Flags are copied straight from the object, with no fallback, so the object's
                    // value decides each bit.
                    rcmd.Parameters.Add("@blnAddition", SqlDbType.Bit).Value = vobjAdditionDeduction.blnAddition;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnTax", SqlDbType.Bit).Value = vobjAdditionDeduction.blnTax;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnNIC", SqlDbType.Bit).Value = vobjAdditionDeduction.blnNIC;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnPension", SqlDbType.Bit).Value = vobjAdditionDeduction.blnPension;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnHoliday", SqlDbType.Bit).Value = vobjAdditionDeduction.blnHoliday;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnGrossUp", SqlDbType.Bit).Value = vobjAdditionDeduction.blnGrossUp;
                }
                if (true)
                {
                    // Multiplier and optional rate go through unchanged, with no 0d fallback as in
                    // the row overload.
                    rcmd.Parameters.Add("@dblMultiplier", SqlDbType.Float).Value = vobjAdditionDeduction.dblMultiplier;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@dblOptionalRate", SqlDbType.Float).Value = vobjAdditionDeduction.dblOptionalRate;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnReducingBalance", SqlDbType.Bit).Value = vobjAdditionDeduction.blnReducingBalance;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnCarryForwardDeficit", SqlDbType.Bit).Value = vobjAdditionDeduction.blnCarryForwardDeficit;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnModifiable", SqlDbType.Bit).Value = vobjAdditionDeduction.blnModifiable;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnDisplay", SqlDbType.Bit).Value = vobjAdditionDeduction.blnDisplay;
                }
                if (true)
                {
                    // Payslip priority is copied as it stands.
                    rcmd.Parameters.Add("@lngPayslipPriority", SqlDbType.Int).Value = vobjAdditionDeduction.lngPayslipPriority;
                }
                if (true)
                {
                    // Sent as the object holds it, with no fallback to
                    // clsDefaultColumnValues.dtm_DEFAULT_VALUE. The SqlDbType.DateTime range still
                    // applies, so the object must hold a date from 1753 onward before the command
                    // runs.
                    rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = vobjAdditionDeduction.dtmLockedDate;
                }
                if (vobjAdditionDeduction.strLockedBy != null)
                {
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = vobjAdditionDeduction.strLockedBy;
                }
                else
                {
                    // A null lock owner is sent as '', matching the row overload.
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = "";
                }
                if (true)
                {
                    // Creation and modification dates are copied directly, so each must lie within
                    // the DateTime range just as the locked date must.
                    rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = vobjAdditionDeduction.dtmCreationDate;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = vobjAdditionDeduction.dtmModificationDate;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnBACSDeduction", SqlDbType.Bit).Value = vobjAdditionDeduction.blnBACSDeduction;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnHolidayCredits", SqlDbType.Bit).Value = vobjAdditionDeduction.blnHolidayCredits;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnHolidayPay", SqlDbType.Bit).Value = vobjAdditionDeduction.blnHolidayPay;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnCISDedn", SqlDbType.Bit).Value = vobjAdditionDeduction.blnCISDedn;
                }
                if (true)
                {
                    // The department key is copied as it stands, so the object's value, including
                    // 0, is sent.
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjAdditionDeduction.lngFKDepartment;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnUmbrellaExp", SqlDbType.Bit).Value = vobjAdditionDeduction.blnUmbrellaExp;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnVar", SqlDbType.Bit).Value = vobjAdditionDeduction.blnVar;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnAttachableEarnings", SqlDbType.Bit).Value = vobjAdditionDeduction.blnAttachableEarnings;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnQualifyingEarnings", SqlDbType.Bit).Value = vobjAdditionDeduction.blnQualifyingEarnings;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = vobjAdditionDeduction.blnSalaryExchange;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@lngWPKAdditionDeduction", SqlDbType.Int).Value = vobjAdditionDeduction.lngWPKAdditionDeduction;
                }
                if (true)
                {
                    // These integer codes go through as raw Int values, exactly as held in the
                    // object.
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vobjAdditionDeduction.lngenmPortalRowStatus;
                }
                if (true)
                {
                    rcmd.Parameters.Add("@lngenmPaymentType", SqlDbType.Int).Value = vobjAdditionDeduction.lngenmPaymentType;
                }
                if (true)
                {
                    // The previous-year link is copied directly, so no value is substituted when
                    // the object holds 0.
                    rcmd.Parameters.Add("@lngFKAdditionDeductionPreviousYear", SqlDbType.Int).Value = vobjAdditionDeduction.lngFKAdditionDeductionPreviousYear;
                }
                if (vobjAdditionDeduction.strID != null)
                {
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vobjAdditionDeduction.strID;
                }
                else
                {
                    // A null strID becomes '' and is sent as non-Unicode VarChar, the same as in
                    // the row overload.
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                }
            }
            catch (SqlException ex)
            {
                // The catch order is the same as in the row overload: the specific SqlException
                // comes before the general Exception.
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            // Returned only after all parameters have been added, so a normal exit always yields
            // true.
            return blnReturn;
        }

        
    }
    
}
