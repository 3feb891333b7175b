/*
 * Exposes read methods that each hand a pay table and one integer key to a same-named SelectPayFor
 * method on clsDALPay, then pass that method's bool result back. The method names pair a pay
 * status with the key the rows are selected by: FKLUPaymentMethod, FKPayBackProcessFirst,
 * FKPayBackProcessPrevious, FKPayBackProcessNext, FKRTILog or FKPayrollGroup. Control runs from
 * the caller into one Get method, into the data-access call, and back. Each method holds no fields
 * and creates its own data-access object, so calls need no particular order and do not affect one
 * another. Exceptions from the data-access call are rethrown to the caller rather than turned into
 * a false result.
 */
namespace BRASAVEL
{
    using System;
    using System.Data.SqlClient;
    using System.Windows.Forms;

    using DORVAVO;
    using DORVAVO.Datasets.Standard;

    public partial class clsPay
    {
        /// <summary>
        /// Passes vintFK and the caller's table to the matching data-access select and returns its
        /// bool. Which rows count as this status for this FKLUPaymentMethod key is decided entirely
        /// inside clsDALPay, so changing that filter means changing the data-access method, not
        /// this wrapper.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            // Starts true, but on the normal path it is overwritten by the data-access result
            // before the return, so the value the caller sees comes from clsDALPay.
            bool bol_SelectSuccessful = true;
            // A new data-access object is created on every call and goes out of scope when the
            // method ends; nothing is cached between calls.
            clsDALPay myclsDALPay = new clsDALPay();

            // The try covers only the data-access call, so an exception from the constructor on
            // the line above is not routed through these catch clauses.
            try
            {
                // rdtPay is passed on by ref, so if the data-access method assigns a different
                // table to it, the caller's variable refers to that table after this returns.
                // Example: a call with vintFK = 3 forwards 3 unchanged; there is no range check
                // here, so zero or negative keys reach the data-access layer as given.
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                // SqlException is caught ahead of the general Exception clause because C# rejects
                // a catch for a derived type placed after a catch for its base type. Rethrowing
                // the caught variable resets the exception's stack trace to begin at this
                // statement.
                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                // Any other failure, including one raised inside clsDALPay, propagates with its
                // original type. No exception is turned into a false result, so callers must
                // handle both a false return and a thrown exception.
                throw exception;
            }

            // Reached only when no exception escaped, so this returns exactly the data-access
            // method's bool.
            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Same delegation as the method above, but through
        /// SelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod. The status condition
        /// lives in that data-access method; this wrapper adds no filtering, sorting or validation
        /// of its own.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // Whatever the select leaves in rdtPay is not inspected here. An empty table and a
                // full one both lead to the same thing: the bool the data-access layer returns.
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Returns the data-access result for the OpenedandBackProcessed status keyed by
        /// FKLUPaymentMethod. Because it builds its own clsDALPay and keeps nothing afterwards,
        /// calling it before or after the other methods gives the same behaviour.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKLUPaymentMethod(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Last of the FKLUPaymentMethod-keyed methods in this class. It forwards to the
        /// PayPeriodNextNotAdvancePeriod select, passing the caller's table by ref exactly as it
        /// arrived.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opens the group keyed by FKPayBackProcessFirst. The Previous, Next and RTILog groups
        /// below cover the same ten statuses in the same order: None, Opened, OpenandPaid, Closed,
        /// Superseded, the three Saved variants, OpenedandBackProcessed and
        /// PayPeriodNextNotAdvancePeriod. This method forwards the None status.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // The data-access method treats vintFK as a FKPayBackProcessFirst value. Every
                // method here takes a plain int, so nothing checks which kind of key the caller
                // actually supplied.
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusNoneByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opened status for a FKPayBackProcessFirst key. The bool returned is the data-access
        /// method's own result, not a row count; callers that need the number of rows must read it
        /// from rdtPay.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Forwards the OpenandPaid status for a FKPayBackProcessFirst key. Within a group, the
        /// methods differ only in which SelectPayFor method they call, so adding a status needs a
        /// matching clsDALPay method as well as a wrapper here.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closed status for a FKPayBackProcessFirst key. If clsDALPay throws, rdtPay keeps
        /// whatever the data-access method put in it before failing, because nothing here clears or
        /// restores it on the exception path.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusClosedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Superseded status for a FKPayBackProcessFirst key. This wrapper neither creates nor
        /// checks rdtPay, so whether a null table is accepted depends only on the data-access
        /// method.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSupersededByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpChanged status for a FKPayBackProcessFirst key. Example: vintFK = 5 produces
        /// the call SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(5, ref rdtPay),
        /// and its bool is returned as is.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpPayFreqChanged status for a FKPayBackProcessFirst key. This is the same
        /// status as the first method in the class, but selected through a different key and
        /// therefore a different data-access method.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndPayParamChanged status for a FKPayBackProcessFirst key. A false return and an
        /// exception are separate outcomes; only the data-access method decides when false is
        /// returned.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenedandBackProcessed status for a FKPayBackProcessFirst key. The data-access object
        /// created for this call is not reused by the next method called.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closes the FKPayBackProcessFirst group with the PayPeriodNextNotAdvancePeriod status.
        /// The rethrow pattern below matches every other method in the class.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opens the FKPayBackProcessPrevious group with the None status. Its shape and order
        /// mirror the FKPayBackProcessFirst group, so a change to one group's pattern usually needs
        /// repeating in the others to keep them consistent.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // The key is forwarded unchanged. Example: vintFK = 12 becomes
                // SelectPayForPayStatusNoneByFKPayBackProcessPrevious(12, ref rdtPay).
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusNoneByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opened status for a FKPayBackProcessPrevious key. The result is whatever the matching
        /// data-access method returns; this layer adds no caching, so each call reaches clsDALPay
        /// again.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenandPaid status for a FKPayBackProcessPrevious key. Passing the same table variable
        /// to two of these methods in a row hands that table to the second data-access call too;
        /// nothing here clears it between calls.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closed status for a FKPayBackProcessPrevious key. SqlException and other exceptions
        /// propagate unchanged in type, so a caller can still tell database errors apart by
        /// catching SqlException.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusClosedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Superseded status for a FKPayBackProcessPrevious key. The table type is
        /// dstPay.tblPayDataTable for every method here, so results from different statuses share
        /// one schema.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSupersededByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            // Reached only after the data-access call completes without throwing, so the local
            // flag holds its result.
            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpChanged status for a FKPayBackProcessPrevious key. The only thing that
        /// separates it from the First and Next versions is the data-access method it calls.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpPayFreqChanged status for a FKPayBackProcessPrevious key. The int parameter
        /// is passed by value, so the data-access method cannot change the caller's key.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndPayParamChanged status for a FKPayBackProcessPrevious key. Only rdtPay is passed
        /// by ref, so it is the one argument whose change the caller can observe.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenedandBackProcessed status for a FKPayBackProcessPrevious key. It makes one
        /// data-access call per invocation, with no retry when the select returns false or throws.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closes the FKPayBackProcessPrevious group with the PayPeriodNextNotAdvancePeriod status,
        /// forwarding the key and table exactly as received.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opens the FKPayBackProcessNext group with the None status. As in the other groups, the
        /// ten methods take the same arguments and differ only in the data-access method called.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // Example: vintFK = 8 becomes SelectPayForPayStatusNoneByFKPayBackProcessNext(8,
                // ref rdtPay). Any value in int's full range is accepted here unchecked.
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusNoneByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opened status for a FKPayBackProcessNext key. Because the method creates its own
        /// clsDALPay, the caller needs no setup before calling it beyond supplying the key and
        /// table.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenandPaid status for a FKPayBackProcessNext key. When no exception occurs, the bool
        /// from the data-access method is returned unchanged, whether true or false.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenandPaidByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closed status for a FKPayBackProcessNext key. Renaming the matching clsDALPay method
        /// would break compilation of this wrapper, since the call is bound by name.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusClosedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Superseded status for a FKPayBackProcessNext key. Its delegation, flag and exception
        /// handling are identical to the methods before it.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSupersededByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            // This return runs only on the success path, so the bool comes from the data-access
            // call rather than from the initial true.
            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpChanged status for a FKPayBackProcessNext key. Callers choose First, Previous
        /// or Next by method name; this class has no single method that takes the key kind as a
        /// parameter.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpPayFreqChanged status for a FKPayBackProcessNext key. The table reference the
        /// caller holds after return is the one left in rdtPay by the data-access method.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndPayParamChanged status for a FKPayBackProcessNext key. Example: vintFK = 0 is
        /// still passed through as 0; how an unmatched key is treated is up to clsDALPay.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenedandBackProcessed status for a FKPayBackProcessNext key. Any exception thrown by
        /// the data-access object's constructor escapes without passing through the catch clauses
        /// here.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closes the FKPayBackProcessNext group with the PayPeriodNextNotAdvancePeriod status.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opens the FKRTILog group with the None status. This group keeps the same ten-status
        /// order as the three FKPayBackProcess groups above.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // Example: vintFK = 21 becomes SelectPayForPayStatusNoneByFKRTILog(21, ref
                // rdtPay), and its bool is what the caller receives.
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusNoneByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opened status for a FKRTILog key. Like every method here, it neither logs nor wraps an
        /// exception before rethrowing it.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenandPaid status for a FKRTILog key. The result depends only on the arguments and on
        /// clsDALPay, because this class keeps no state between calls.
        /// </summary>
        public bool GetRowsForPayStatusOpenandPaidByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenandPaidByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closed status for a FKRTILog key. On a SqlException the caller gets that same exception
        /// object back.
        /// </summary>
        public bool GetRowsForPayStatusClosedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusClosedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Superseded status for a FKRTILog key. The method returns false only when the data-access
        /// method does; failures reach the caller as exceptions.
        /// </summary>
        public bool GetRowsForPayStatusSupersededByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSupersededByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpChanged status for a FKRTILog key. The call forwards the same two arguments
        /// as its counterparts in the other groups.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndEmpPayFreqChanged status for a FKRTILog key, routed to the FKRTILog-specific
        /// data-access select.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndEmpPayFreqChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// SavedAndPayParamChanged status for a FKRTILog key. The table the caller passes is handed
        /// over as is, with no reset or schema check.
        /// </summary>
        public bool GetRowsForPayStatusSavedAndPayParamChangedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusSavedAndPayParamChangedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// OpenedandBackProcessed status for a FKRTILog key. Its single data-access call sits
        /// inside the try, so it shares the exception handling of every other method.
        /// </summary>
        public bool GetRowsForPayStatusOpenedandBackProcessedByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedandBackProcessedByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Closes the FKRTILog group with the PayPeriodNextNotAdvancePeriod status.
        /// </summary>
        public bool GetRowsForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Begins the FKPayrollGroup-keyed methods with the None status. Only None and Opened are
        /// provided for this key in this class.
        /// </summary>
        public bool GetRowsForPayStatusNoneByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                // The key is forwarded as a FKPayrollGroup value. Example: vintFK = 4 becomes
                // SelectPayForPayStatusNoneByFKPayrollGroup(4, ref rdtPay).
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusNoneByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            return bol_SelectSuccessful;
        }

        /// <summary>
        /// Opened status for a FKPayrollGroup key. It is the last method in the class and follows
        /// the same delegate-and-rethrow pattern as all the others.
        /// </summary>
        public bool GetRowsForPayStatusOpenedByFKPayrollGroup(int vintFK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool bol_SelectSuccessful = true;
            clsDALPay myclsDALPay = new clsDALPay();

            try
            {
                bol_SelectSuccessful = myclsDALPay.SelectPayForPayStatusOpenedByFKPayrollGroup(vintFK, ref rdtPay);
            }
            catch (SqlException sqlException)
            {
                bol_SelectSuccessful = false;

                throw sqlException;
            }
            catch (Exception exception)
            {
                bol_SelectSuccessful = false;

                throw exception;
            }

            // Returns the data-access result; on a thrown exception the method ends in a catch
            // clause and no value is returned.
            return bol_SelectSuccessful;
        }

    }
}
