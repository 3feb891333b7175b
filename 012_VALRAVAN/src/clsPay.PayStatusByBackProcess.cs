/*
 * Fetches pay rows that match one pay status and one integer foreign key, by passing each request
 * to the data-access class clsDALPay. Every public method follows the same path: it creates a new
 * clsDALPay, passes vintFK and the caller's typed pay table by reference to the Select method with
 * the matching name, and returns that method's bool. The methods come in four sets, keyed by
 * FKPayBackProcessPrevious, FKPayBackProcessNext, FKRTILog and FKPayrollGroup. The Previous set
 * has nine statuses, and each of the other three sets also has a None-status query. None of the
 * methods reads or writes shared state, so they can be called in any order.
 */
using System;
using IXVENOR.Datasets.Standard;
using System.Data.SqlClient;

namespace VALRAVAN
{
    public partial class clsPay
    {
        /// <summary>
        /// Instance fields of this partial class, each starting at zero. None of the queries below
        /// reads them, because every query takes its key as the vintFK parameter instead.
        /// </summary>
        private int mintFKLUPayFrequency = 0;
        private int mintFKCompany = 0;
        private int mintFKDivision = 0;
        private int mintFKDepartment = 0;
        private int mintFKLocation = 0;
        private int mintPKEmployee = 0;
        /// <summary>
        /// Gets pay rows with the Opened status for a previous back-process key by calling
        /// SelectPayForPayStatusOpenedByFKPayBackProcessPrevious. The table is passed by ref, so
        /// after the call the caller holds whatever table instance the data layer left in the
        /// parameter, whether that is the same object or a new one.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            // result starts as true, but every path that returns normally first overwrites it with
            // the data layer's answer. So the returned value always comes from the Select call,
            // never from this default.
            bool result = true;
            // A new clsDALPay is created on each call and is not kept. Each query therefore uses
            // its own instance, and none is reused across the methods in this file.
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                // A SqlException goes back to the caller unchanged. This clause must stay above
                // the general Exception clause, because C# rejects a catch for a derived type
                // placed after a catch for its base type.
                throw ex;
            }
            catch (Exception ex)
            {
                // Any other exception is also thrown again, so the method never returns a value
                // after a failure. A caller sees false only when the data layer itself returns
                // false.
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Same steps as the Opened query, but for the OpenandPaid status with the previous
        /// back-process key. Both the bool and the filled rdtPay come directly from
        /// SelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Closed-status rows for the previous back-process key. Nothing here clears or resets
        /// rdtPay when an exception is thrown, so whatever the data layer left in the table stays
        /// with the caller.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusClosedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Superseded-status rows for the previous back-process key. vintFK is passed through with
        /// no range or zero check, so a zero or negative key reaches the data layer exactly as
        /// given.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSupersededByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpChanged rows for the previous back-process key. If a caller needs several
        /// statuses for one key, it makes one call per status: for example, Closed and Superseded
        /// for key 42 takes two calls and creates two data-access objects.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpPayFreqChanged rows for the previous back-process key. The method adds no
        /// filtering of its own; the status filter is chosen only by which Select method it calls.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndPayParamChanged rows for the previous back-process key. Like its neighbours, it
        /// only delegates and reports, so any change to which rows come back has to be made in the
        /// matching Select method.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenedandBackProcessed rows for the previous back-process key, taken from
        /// SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious. The key and the
        /// table pass through untouched.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// PayPeriodNextNotAdvancePeriod rows for the previous back-process key. This is the last
        /// of the nine Previous-key queries; unlike the Next, RTI log and payroll group sets, the
        /// Previous set has no None-status query.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Begins the ten queries keyed by FKPayBackProcessNext, starting with the None status. The
        /// Previous set has no matching method for this status.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                // The same vintFK value given to a Previous variant and a Next variant goes to two
                // different Select methods. The caller must choose the variant that matches the
                // kind of key it holds.
                result = obj.SelectPayForPayStatusNoneByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Opened-status rows for the next back-process key. The result and the table come from
        /// SelectPayForPayStatusOpenedByFKPayBackProcessNext, and any exception is thrown again.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenandPaid rows for the next back-process key, taken from the matching Select method.
        /// The caller keeps ownership of rdtPay before and after the call.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenandPaidByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Closed-status rows for the next back-process key. A false return means the data layer
        /// reported failure without throwing; an exception means the method did not return at all.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusClosedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Superseded-status rows for the next back-process key. The key is forwarded without
        /// validation, in the same way as in every other method here.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSupersededByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpChanged rows for the next back-process key, taken from
        /// SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpPayFreqChanged rows for the next back-process key. The method creates its own
        /// data-access object and gives it the caller's table by reference.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndPayParamChanged rows for the next back-process key. The bool returned is exactly
        /// what the Select method returned.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenedandBackProcessed rows for the next back-process key. A SqlException and any other
        /// exception both go back to the caller unchanged.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// PayPeriodNextNotAdvancePeriod rows for the next back-process key. This is the last of
        /// the ten Next-key queries.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Begins the ten queries keyed by FKRTILog, starting with the None status. Here vintFK is
        /// an RTI log key rather than a back-process key, but it is handled the same way.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                // Like each method in this file, this one passes the key and the table straight to
                // its Select method. Nothing here checks whether rdtPay is null before it reaches
                // the data layer.
                result = obj.SelectPayForPayStatusNoneByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Opened-status rows for the RTI log key, taken from
        /// SelectPayForPayStatusOpenedByFKRTILog.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenandPaid rows for the RTI log key. The table the caller passes in is the one the data
        /// layer fills, or replaces, by reference.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenandPaidByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Closed-status rows for the RTI log key. An exception reaches the caller before any value
        /// is returned.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusClosedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Superseded-status rows for the RTI log key. A zero key is not rejected here; it is
        /// passed through as given.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSupersededByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpChanged rows for the RTI log key, each call creating its own new clsDALPay.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpPayFreqChanged rows for the RTI log key. The result comes only from the
        /// Select method of the same name.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndPayParamChanged rows for the RTI log key. Changing which rows count as this
        /// status has to be done in the data layer, not here.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndPayParamChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenedandBackProcessed rows for the RTI log key, with exceptions thrown again to the
        /// caller.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedandBackProcessedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// PayPeriodNextNotAdvancePeriod rows for the RTI log key. This is the last of the ten RTI
        /// log queries.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Begins the ten queries keyed by FKPayrollGroup, starting with the None status. They have
        /// the same shape as the RTI log and Next-key sets, so a status added to one set has to be
        /// added to each set separately.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusNoneByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Opened-status rows for the payroll group key, taken from
        /// SelectPayForPayStatusOpenedByFKPayrollGroup.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenandPaid rows for the payroll group key. The caller's table is passed by reference
        /// and is not touched by this method itself.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenandPaidByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Closed-status rows for the payroll group key. The method returns only when the data
        /// layer returns; any exception it throws comes back to the caller.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusClosedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// Superseded-status rows for the payroll group key, forwarded without any validation of
        /// the key.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSupersededByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpChanged rows for the payroll group key, using a new data-access instance for
        /// each call.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndEmpPayFreqChanged rows for the payroll group key, returning the Select method's
        /// bool directly.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// SavedAndPayParamChanged rows for the payroll group key. Row selection happens entirely
        /// in the matching Select method.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// OpenedandBackProcessed rows for the payroll group key. Both kinds of exception go back
        /// to the caller in the same way.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                result = obj.SelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
        /// <summary>
        /// PayPeriodNextNotAdvancePeriod rows for the payroll group key. This is the last method in
        /// the file and closes the fourth set of queries.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;
            IXVENOR.clsDALPay obj = new IXVENOR.clsDALPay();
            try
            {
                // As in every method here, the Select call's result is assigned directly to
                // result. That call is the only source of the value returned on the path below.
                result = obj.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                result = false;
                throw ex;
            }
            return result;
        }
    }
}
