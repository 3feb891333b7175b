/*
 * Passes pay-table requests straight through to clsDALPay. There are selects that take a caller's
 * tblPayDataTable by reference and look rows up by an enum value, by a WPK key, or by a pay status
 * within one employee, division or department. There are also deletes keyed on a single foreign
 * key each. Every method has the same shape: make a new clsDALPay, make one call, return that
 * call's bool, and rethrow any exception. No fields are touched, so calls share no state and may
 * come in any order.
 */
using System;
using System.Windows.Forms;
using DORVAVO;
using GalneRen;

namespace BRASAVEL
{
    public partial class clsPay
    {
        /// <summary>
        /// Looks up pay rows for the PortalRowStatus enum. venm is a plain int and is handed on
        /// with no range check, so zero or a negative number reaches the select unchanged.
        /// </summary>
        public bool GetRowsByEnumPortalRowStatus(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            // Starts as true, but every path that reaches the return has overwritten it with the
            // DAL result, so the method's answer is the select's own bool.
            bool bln = true;
            // A fresh DAL object for each call, so nothing from an earlier call in this class is
            // reused.
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // rdtPay is passed on by reference, so if the select assigns another table to it,
                // the caller's variable refers to that table afterwards.
                bln = objDALPay.SelectByEnumPortalRowStatus(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                // This SqlException clause has to stay above the general Exception clause, because
                // C# rejects a general catch placed before a more specific one.
                bln = false;
                // Rethrowing the same exception object lets a caller still catch it as
                // SqlException and read its details.
                throw sexc;
            }
            catch (Exception exc)
            {
                // Any other failure is rethrown as well, so the caller gets the select's bool or
                // an exception, never a false produced by this wrapper.
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Same pass-through for the PRPDefinition enum: venm goes unchanged to
        /// SelectByEnumPRPDefinition, and its bool is returned.
        /// </summary>
        public bool GetRowsByEnumPRPDefinition(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            // Created per call and not kept, so two calls from different threads never share a DAL
            // instance here.
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The caller's table travels by reference, and whatever the select leaves in the
                // variable is what the caller sees.
                bln = objDALPay.SelectByEnumPRPDefinition(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Rows for a ContributionSubmissionMethod enum value. As with the other enum lookups, the
        /// int is not checked against any list of values here.
        /// </summary>
        public bool GetRowsByEnumContributionSubmissionMethod(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Example: venm 3 is sent as 3. If SelectByEnumContributionSubmissionMethod
                // returns true, this method returns true.
                bln = objDALPay.SelectByEnumContributionSubmissionMethod(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                // Clearing the flag has no effect on the caller, because the throw leaves the
                // method before the return.
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Rows for a ContributionSubmissionStatus enum value, with the int passed straight through
        /// and the DAL's bool returned.
        /// </summary>
        public bool GetRowsByEnumContributionSubmissionStatus(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // A SqlException raised here reaches the caller through the first catch, and any
                // other exception through the second.
                bln = objDALPay.SelectByEnumContributionSubmissionStatus(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Rows for an InvoiceStatus enum value. The caller converts its enum to int, and this
        /// method does no mapping of its own.
        /// </summary>
        public bool GetRowsByEnumInvoiceStatus(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The only work done, and the result of the whole method, is this call.
                bln = objDALPay.SelectByEnumInvoiceStatus(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Rows for a ReprocessingReason enum value, with the same single call and rethrow as the
        /// other enum lookups.
        /// </summary>
        public bool GetRowsByEnumReprocessingReason(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // rdtPay may be replaced by the select, because it is a ref argument. Callers
                // should read it only after this method returns true.
                bln = objDALPay.SelectByEnumReprocessingReason(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Rows for a ReprocessingCharge enum value. No validation happens before the DAL call.
        /// </summary>
        public bool GetRowsByEnumReprocessingCharge(int venm, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // A false from the select comes back unchanged. An exception is never turned into
                // false here.
                bln = objDALPay.SelectByEnumReprocessingCharge(venm, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Looks pay rows up by a WPK key. The parameter is an int despite its prefix, so keys
        /// above 2147483647 cannot be passed through this method.
        /// </summary>
        public bool GetRowsByWPKPay(int vlngWPK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The key reaches SelectByWPKPay exactly as given, with zero and negative values
                // included.
                bln = objDALPay.SelectByWPKPay(vlngWPK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                // Both catch blocks end in a throw, so the return below runs only after a
                // successful select.
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by employee foreign key. The result is the DAL's bool, and no count of
        /// deleted rows is reported here.
        /// </summary>
        public bool DeleteRowsByFKEmployee(int vintFK)
        {
            bool bln = true;
            // A new DAL object serves this one delete only. No transaction is opened by this
            // wrapper, so a series of these deletes gets none from this class.
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Example: DeleteRowsByFKEmployee(42) calls DeleteByFKEmployee(42). A true from
				// the DAL gives true here, and a SqlException propagates to the caller.
				bln = objDALPay.DeleteByFKEmployee(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by division foreign key, passing the key unchanged.
        /// </summary>
        public bool DeleteRowsByFKDivision(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Deleting by division and then by department is two separate DAL calls, each
				// standing alone with respect to this class.
				bln = objDALPay.DeleteByFKDivision(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by department foreign key, returning the DAL's bool.
        /// </summary>
        public bool DeleteRowsByFKDepartment(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// An exception here leaves any earlier deletes the caller made untouched, because
				// this class keeps nothing to roll back.
				bln = objDALPay.DeleteByFKDepartment(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by location foreign key, passing the int through unchanged.
        /// </summary>
        public bool DeleteRowsByFKLocation(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The key is not checked, so 0 is sent as 0 and the DAL decides what that matches.
				bln = objDALPay.DeleteByFKLocation(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by tax-year lookup key, using the same single call and rethrow as the
        /// other deletes.
        /// </summary>
        public bool DeleteRowsByFKLUTaxYear(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The bool from DeleteByFKLUTaxYear is the method's whole result.
				bln = objDALPay.DeleteByFKLUTaxYear(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by pay-frequency lookup key.
        /// </summary>
        public bool DeleteRowsByFKLUPayFrequency(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Failures from the DAL reach the caller as exceptions, and only a false from the
				// DAL itself comes back as false.
				bln = objDALPay.DeleteByFKLUPayFrequency(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by the LUNICode lookup key.
        /// </summary>
        public bool DeleteRowsByFKLUNICode(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// One call, one result: the method adds no filtering or checks around it.
				bln = objDALPay.DeleteByFKLUNICode(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by payment-method lookup key.
        /// </summary>
        public bool DeleteRowsByFKLUPaymentMethod(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The key goes to DeleteByFKLUPaymentMethod unchanged.
				bln = objDALPay.DeleteByFKLUPaymentMethod(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by the PayBackProcessFirst key. Together with the Previous and Next
        /// variants below, these are three separate deletes, each on its own key.
        /// </summary>
        public bool DeleteRowsByFKPayBackProcessFirst(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Calling all three variants with the same value means three DAL calls, each
				// judged by its own bool.
				bln = objDALPay.DeleteByFKPayBackProcessFirst(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by the PayBackProcessPrevious key, with the same shape as the First
        /// variant.
        /// </summary>
        public bool DeleteRowsByFKPayBackProcessPrevious(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Only this one key column is involved. The other back-process keys are left to
				// their own methods.
				bln = objDALPay.DeleteByFKPayBackProcessPrevious(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by the PayBackProcessNext key.
        /// </summary>
        public bool DeleteRowsByFKPayBackProcessNext(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The result and any exception come straight from DeleteByFKPayBackProcessNext.
				bln = objDALPay.DeleteByFKPayBackProcessNext(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by RTILog foreign key.
        /// </summary>
        public bool DeleteRowsByFKRTILog(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// No checks run before the call, so a negative key is passed as it is.
				bln = objDALPay.DeleteByFKRTILog(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by a WFK employee key. It takes a long, unlike the int-keyed deletes
        /// above.
        /// </summary>
        public bool DeleteRowsByWFKEmployee(long vlngWFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Example: 3000000000 is above int.MaxValue (2147483647) but reaches
				// DeleteByWFKEmployee intact, which the int-keyed deletes could not accept.
				bln = objDALPay.DeleteByWFKEmployee(vlngWFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by a WFK portal-registration key, also carried as a long.
        /// </summary>
        public bool DeleteRowsByWFKPortalRegistration(long vlngWFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The long is handed over unchanged, and the DAL's bool is returned.
				bln = objDALPay.DeleteByWFKPortalRegistration(vlngWFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Removes pay rows by payroll-group foreign key, an int like most of the FK deletes.
        /// </summary>
        public bool DeleteRowsByFKPayrollGroup(int vintFK)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// This is the last of the deletes. Like the others, it rethrows on failure and
				// returns the DAL's answer otherwise.
				bln = objDALPay.DeleteByFKPayrollGroup(vintFK);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// First of the pay-status selects for one employee: this one asks for status None, with
        /// the employee key and the caller's table passed straight to the DAL.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Each status has its own DAL method, so reading several statuses means calling
				// several of these wrappers.
				bln = objDALPay.SelectPayForPayStatusNoneByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Opened status for one employee.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The caller's table may be reassigned by the select, because it is passed by
                // reference.
                bln = objDALPay.SelectPayForPayStatusOpenedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenandPaid for one employee. The selection rule sits in the DAL
        /// method, not here.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The employee key is not validated, so 0 or a negative value reaches the select
                // as given.
                bln = objDALPay.SelectPayForPayStatusOpenandPaidByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Closed status for one employee.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The bool from the select is returned as is. An exception skips the return and
                // propagates.
                bln = objDALPay.SelectPayForPayStatusClosedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Superseded status for one employee.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Same single call and rethrow as the other employee status selects.
                bln = objDALPay.SelectPayForPayStatusSupersededByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpChanged for one employee.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Whatever rows this matches are decided by
                // SelectPayForPayStatusSavedAndEmpChangedByFKEmployee, and this wrapper adds no
                // filter.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpPayFreqChanged for one employee.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The key and table go through unchanged.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndPayParamChanged for one employee.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // A SqlException here is rethrown unchanged, so callers can tell database errors
                // apart by type.
                bln = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenedandBackProcessed for one employee.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The result is the DAL's bool. The flag's initial true matters only if the DAL
                // call were removed.
                bln = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching PayPeriodNextNotAdvancePeriod for one employee.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // As elsewhere, the select decides which rows match, and the method only relays
                // its bool.
                bln = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Division counterpart of the None status select: the key is a division foreign key
        /// instead of an employee one.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// Example: vintFK 7 goes to SelectPayForPayStatusNoneByFKDivision as 7, and a true
				// there makes this method return true.
				bln = objDALPay.SelectPayForPayStatusNoneByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Opened status within one division.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // A new DAL object and a single call, the same as every method in this class.
                bln = objDALPay.SelectPayForPayStatusOpenedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenandPaid within one division.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // rdtPay is a ref argument, so the caller's variable follows any reassignment made
                // by the select.
                bln = objDALPay.SelectPayForPayStatusOpenandPaidByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Closed status within one division.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // No range check is made on the division key before the call.
                bln = objDALPay.SelectPayForPayStatusClosedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Superseded status within one division.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // An exception from the select propagates, and the return is reached only on
                // success.
                bln = objDALPay.SelectPayForPayStatusSupersededByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpChanged within one division.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The key is forwarded untouched, and the DAL's bool is the result.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpPayFreqChanged within one division.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Each call builds its own DAL object, so repeated calls do not interfere through
                // this class.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndPayParamChanged within one division.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The select's answer passes straight back to the caller.
                bln = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenedandBackProcessed within one division.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // SqlException and other exceptions both leave through the catch blocks without
                // being changed.
                bln = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching PayPeriodNextNotAdvancePeriod within one division.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The division key and the caller's table reach the DAL exactly as given.
                bln = objDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Department counterpart of the None status select, keyed by a department foreign key.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
				// The int goes to SelectPayForPayStatusNoneByFKDepartment unchanged, and its bool
				// is returned.
				bln = objDALPay.SelectPayForPayStatusNoneByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Opened status within one department.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // One DAL call decides the result, with no checks around it.
                bln = objDALPay.SelectPayForPayStatusOpenedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenandPaid within one department.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Because rdtPay is by reference, the table the caller holds afterwards is
                // whatever the select left there.
                bln = objDALPay.SelectPayForPayStatusOpenandPaidByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Closed status within one department.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Failures reach the caller as exceptions, not as a false result.
                bln = objDALPay.SelectPayForPayStatusClosedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows in the Superseded status within one department.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The department key is not checked, so zero is passed on as zero.
                bln = objDALPay.SelectPayForPayStatusSupersededByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpChanged within one department.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The result is exactly what the DAL select returns.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndEmpPayFreqChanged within one department.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // A new DAL object handles this call only, with nothing stored on clsPay.
                bln = objDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching SavedAndPayParamChanged within one department.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // The key and table are passed through, and the bool is passed back.
                bln = objDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }


        /// <summary>
        /// Pay rows matching OpenedandBackProcessed within one department, the last select in this
        /// class.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKDepartment(int vintFK, ref DORVAVO.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool bln = true;
            clsDALPay objDALPay = new clsDALPay();
            try
            {
                // Like every other method here, it relays the DAL's bool or rethrows its
                // exception.
                bln = objDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKDepartment(vintFK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sexc)
            {
                bln = false;
                throw sexc;
            }
            catch (Exception exc)
            {
                bln = false;
                throw exc;
            }
            return bln;
        }

    }
}
