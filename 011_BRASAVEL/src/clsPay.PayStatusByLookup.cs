/*
 * Fetches pay rows for a number of pay-status selections, each keyed by one foreign key:
 * department, location, LUTaxYear, LUPayFrequency, LUNICode or LUPaymentMethod. Every method
 * follows the same path. It creates its own clsDALPay, passes vintFK and the caller's rdtPay table
 * by ref to the matching SelectPayForPayStatus... method, and returns that method's bool
 * unchanged. No method here reads or writes a field, so calls share no state and can be made in
 * any order. A SqlException or any other exception is caught and thrown again, so callers get
 * database errors as exceptions rather than as a false result.
 */
using System;

using DORVAVO;

using DORVAVO.Datasets.Standard;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace BRASAVEL
{
    public partial class clsPay
    {
        //
        // New Function
        //
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            // Every path that reaches the return overwrites this with the DAL's own result, so the
            // method returns exactly what the DAL returns. This initial true is never what a
            // caller sees.
            bool result = true;   // assume success

            // Each call builds a fresh data-access object and keeps no reference to it afterwards,
            // so one call cannot affect the next.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // vintFK goes through unchanged with no range check, so 0 or a negative department
                // key reaches the query as is. rdtPay is passed by ref, so whatever table the DAL
                // leaves in it, including a new instance, is what the caller holds afterwards.
                result = oDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The SqlException handler has to come before the general one, because C# rejects
                // a catch that follows a broader one for the same type. Both handlers rethrow, so
                // the return below is skipped.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // Example: if the DAL returns false, false comes back here. If it throws a
            // SqlException, execution never reaches this line and the caller sees the exception.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusNoneByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            // Each call gets its own instance, the same as the department variant, so this lookup
            // carries no state from earlier calls.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location-keyed query for the None status selection. This layer never touches
                // rdtPay itself, so a null table or an invalid key is handled only by the DAL
                // method.
                result = oDALPay.SelectPayForPayStatusNoneByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The database error goes on to the caller as an exception rather than being
                // turned into a false return.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // A false value here can only come from the DAL call, because both catch paths throw.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the Opened selection. Which rows match is decided wholly
                // inside clsDALPay, and this wrapper adds no filtering.
                result = oDALPay.SelectPayForPayStatusOpenedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown, so callers must handle SqlException themselves. A false result means
                // only that the DAL returned false.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenandPaidByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the OpenandPaid selection. The DAL gets rdtPay by ref, so the
                // caller's variable may point at a different table afterwards.
                result = oDALPay.SelectPayForPayStatusOpenandPaidByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Exceptions other than SqlException are rethrown as well, so nothing is
                // swallowed.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusClosedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the Closed selection, passed through with no validation of
                // vintFK.
                result = oDALPay.SelectPayForPayStatusClosedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Database failure goes on to the caller, and the return below is not reached.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSupersededByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the Superseded selection. As elsewhere, the return value is
                // the DAL's bool untouched.
                result = oDALPay.SelectPayForPayStatusSupersededByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Any exception ends the method here, and the caller never sees a bool for this
                // call.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the SavedAndEmpChanged selection. A key of 0 is passed through
                // as is, and this layer defines no "all rows" meaning for it.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Propagated to the caller unchanged in type.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the SavedAndEmpPayFreqChanged selection, sent directly to the
                // matching DAL method.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Rethrow keeps the all-or-exception contract: a bool result only when the DAL
                // call completes.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the SavedAndPayParamChanged selection. rdtPay travels by ref,
                // the same as in every other method here.
                result = oDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // General failures propagate the same way database ones do.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location key with the OpenedandBackProcessed selection. The table contents after
                // the call are whatever the DAL produced.
                result = oDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // SqlException continues to the caller, and the result assignment above it has no
                // effect on what the caller receives.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // Location counterpart of the department PayPeriodNextNotAdvancePeriod lookup, and
                // the last location-keyed method in this group.
                result = oDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // Returns the DAL result, for example true when the DAL call returns true.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusNoneByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            // LUTaxYear-keyed lookups start here. Each still creates its own clsDALPay.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // vintFK is read as an LUTaxYear key for the None selection. The int travels
                // unchanged, so its meaning rests only on which DAL method is called.
                result = oDALPay.SelectPayForPayStatusNoneByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown so the caller sees the database error.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the Opened selection, a direct pass-through.
                result = oDALPay.SelectPayForPayStatusOpenedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The caller gets the exception, and no bool is returned for this call.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenandPaidByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the OpenandPaid selection. If the DAL replaces rdtPay, the
                // caller's variable follows because of ref.
                result = oDALPay.SelectPayForPayStatusOpenandPaidByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Non-SQL failures propagate too.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusClosedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the Closed selection, passing no range check on vintFK.
                result = oDALPay.SelectPayForPayStatusClosedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Database error passes through to the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSupersededByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the Superseded selection.
                result = oDALPay.SelectPayForPayStatusSupersededByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Every exception type leaves this method by rethrow.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the SavedAndEmpChanged selection, returning the DAL's bool
                // unchanged.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown, so a false return always comes from the DAL and never from a caught
                // error.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the SavedAndEmpPayFreqChanged selection.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // General exceptions are rethrown after the assignment.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the SavedAndPayParamChanged selection, another direct
                // pass-through of vintFK and rdtPay.
                result = oDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // SqlException goes on to the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the OpenedandBackProcessed selection.
                result = oDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // The exception propagates, and the return below is skipped.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUTaxYear key with the PayPeriodNextNotAdvancePeriod selection, the last
                // tax-year variant.
                result = oDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // The DAL's result is returned as is.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusNoneByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            // LUPayFrequency-keyed lookups follow, with the same fresh-instance pattern.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // vintFK now goes to the LUPayFrequency query for the None selection. Passing a
                // tax-year or location key here would not be detected, since every variant takes a
                // plain Int32.
                result = oDALPay.SelectPayForPayStatusNoneByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The database error reaches the caller unchanged.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the Opened selection.
                result = oDALPay.SelectPayForPayStatusOpenedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Non-SQL exceptions are rethrown too.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenandPaidByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the OpenandPaid selection. rdtPay is by ref, so the
                // caller sees the DAL's table afterwards.
                result = oDALPay.SelectPayForPayStatusOpenandPaidByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown, and no false is returned for a database error.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusClosedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the Closed selection.
                result = oDALPay.SelectPayForPayStatusClosedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Every exception propagates out of the method.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSupersededByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the Superseded selection, returning the DAL's bool.
                result = oDALPay.SelectPayForPayStatusSupersededByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // SqlException is passed on to the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the SavedAndEmpChanged selection.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // A general failure also ends the call with an exception.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the SavedAndEmpPayFreqChanged selection, passed straight
                // through.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Database errors propagate.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the SavedAndPayParamChanged selection.
                result = oDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Rethrown, so the caller handles it.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the OpenedandBackProcessed selection.
                result = oDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Non-SQL exceptions leave the method as well.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPayFrequency key with the PayPeriodNextNotAdvancePeriod selection, the last
                // pay-frequency variant.
                result = oDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // Returns exactly the DAL's result.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusNoneByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            // LUNICode-keyed lookups follow, each with its own clsDALPay instance.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // vintFK goes to the LUNICode query for the None selection, passed through without
                // checks.
                result = oDALPay.SelectPayForPayStatusNoneByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The SqlException reaches the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the Opened selection.
                result = oDALPay.SelectPayForPayStatusOpenedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // General exceptions are rethrown.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenandPaidByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the OpenandPaid selection. rdtPay is by ref, the same as in
                // every other variant.
                result = oDALPay.SelectPayForPayStatusOpenandPaidByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Database failures propagate, and no bool is returned for them.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusClosedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the Closed selection.
                result = oDALPay.SelectPayForPayStatusClosedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // The exception passes on to the caller.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSupersededByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the Superseded selection, returning the DAL's bool as is.
                result = oDALPay.SelectPayForPayStatusSupersededByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // SqlException is rethrown.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the SavedAndEmpChanged selection.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Non-SQL errors propagate too.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the SavedAndEmpPayFreqChanged selection.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The database error goes on to the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the SavedAndPayParamChanged selection, a direct pass-through.
                result = oDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // General exceptions leave the method.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the OpenedandBackProcessed selection.
                result = oDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown, so a false result never stands for a database error.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUNICode key with the PayPeriodNextNotAdvancePeriod selection, the last LUNICode
                // variant.
                result = oDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // Returns the DAL's bool.
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusNoneByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            // LUPaymentMethod-keyed lookups follow. This group stops at SavedAndEmpChanged, so the
            // LUPaymentMethod variants for SavedAndEmpPayFreqChanged, SavedAndPayParamChanged,
            // OpenedandBackProcessed and PayPeriodNextNotAdvancePeriod do not exist on clsPay,
            // unlike the other full key groups.
            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // vintFK goes to the LUPaymentMethod query for the None selection.
                result = oDALPay.SelectPayForPayStatusNoneByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Database errors go on to the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenedByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPaymentMethod key with the Opened selection.
                result = oDALPay.SelectPayForPayStatusOpenedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Non-SQL exceptions are rethrown.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusOpenandPaidByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPaymentMethod key with the OpenandPaid selection. The caller's table reference
                // may be replaced through ref.
                result = oDALPay.SelectPayForPayStatusOpenandPaidByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // SqlException propagates.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusClosedByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPaymentMethod key with the Closed selection.
                result = oDALPay.SelectPayForPayStatusClosedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                // Every exception leaves the method by rethrow.
                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSupersededByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPaymentMethod key with the Superseded selection, returning the DAL's bool
                // unchanged.
                result = oDALPay.SelectPayForPayStatusSupersededByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // The database error reaches the caller.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            return (result);
        }
        //
        // New Function
        //
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKLUPaymentMethod(Int32 vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;   // assume success

            clsDALPay oDALPay = new clsDALPay();

            try
            {
                // LUPaymentMethod key with the SavedAndEmpChanged selection. Like every method
                // above, it passes vintFK and rdtPay straight through.
                result = oDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // Rethrown, so the caller handles database failures.
                result = false;
                throw ex;
            }
            catch (Exception ex)
            {

                result = false;
                throw ex;
            }
            // Returns the DAL's result. True or false here comes only from
            // SelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod.
            return (result);
        }


    }
}
