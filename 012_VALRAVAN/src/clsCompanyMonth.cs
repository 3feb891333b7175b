/*
 * Reads, writes and interprets company month rows. Each row ties a company and a month number to a
 * month start date, a month end date and a pay date. The plain get, delete, insert and update
 * methods create a new clsDALCompanyMonth for each call, and inserts and updates are passed
 * through clsCompanyMonthValidate first. CreateDefaultTaxMonthsFromPeriodMonths copies a tax
 * year's period month rows into new company month rows through SaveRow, which picks insert or
 * update from the row's key. The date methods load company month rows and map a date to a payslip
 * date, a period number or a period end date by finding the row whose dates hold it. Most methods
 * return a success flag and rethrow whatever exception they catch.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Linq;

using QTACDALInt = IXVENOR;
using IXVENOR.Datasets.Standard;
using GalneRen;
using GalneRen.Payroll;
using QPAYECalcModes = GalneRen.AutoEnrolment.Enums;

namespace VALRAVAN
{
    /// <summary>
    /// The only state this class keeps is the dtCompanyMonth cache. Every other method builds its
    /// own helper objects and tables on each call, so one instance can serve many calls.
    /// </summary>
    public class clsCompanyMonth
    {
        /// <summary>
        /// Null until the first GetPayslipDateFromDateWithinPeriod call on this instance, then kept
        /// as loaded for later calls. The locals and parameters named dtCompanyMonth in other
        /// methods hide this field, so those methods neither read it nor fill it.
        /// </summary>
        private IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth;

        #region Methods
        //Custom Methods

        public bool CreateDefaultTaxMonthsFromPeriodMonths(int vintPKLUTaxYear, int vintPKCompany, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Builds one company month row for vintPKCompany from each period month row of the tax
            // year. Each row is saved through SaveRow, and the caller's connection and transaction
            // are passed down with it.
            bool blnResult = true;
            // Receives the key of each inserted row. Every save overwrites it, and the method does
            // not hand it back.
            int intPKRowJustInserted = 0;

            clsPeriodMonth objPeriodMonth = new clsPeriodMonth();
            IXVENOR.Datasets.Standard.dstPeriodMonth.tblPeriodMonthDataTable dtPeriodMonth = new IXVENOR.Datasets.Standard.dstPeriodMonth.tblPeriodMonthDataTable();

            clsCompanyMonth objCompanyMonth = new clsCompanyMonth();
            IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth = new IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable();


            try
            {
                // Fills dtPeriodMonth with the period month rows of vintPKLUTaxYear. The loop
                // below makes one save for each of those rows, so twelve period months mean twelve
                // saves.
                blnResult = objPeriodMonth.GetRowsByFKLUTaxYear(vintPKLUTaxYear, ref dtPeriodMonth);

                dtCompanyMonth.Clear();

                // NewRow builds each row from dtCompanyMonth's schema but does not add it to the
                // table. The rows stay detached and go straight to SaveRow, and the table itself
                // stays empty.
                foreach (dstPeriodMonth.tblPeriodMonthRow dbrPeriodMonth in dtPeriodMonth.Rows)
                {
                    //add row
                    var drCompanyMonth = (IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow)dtCompanyMonth.NewRow();
                    // Only the company key, the month number and the three dates are copied. The
                    // other columns keep whatever NewRow gave them.
                    drCompanyMonth.lngFKCompany = vintPKCompany;
                    drCompanyMonth.lngMonthNumber = dbrPeriodMonth.lngMonthNumber;
                    drCompanyMonth.dtmMonthStartDate = dbrPeriodMonth.dtmMonthStartDate;
                    drCompanyMonth.dtmMonthEndDate = dbrPeriodMonth.dtmMonthEndDate;
                    drCompanyMonth.dtmPayDate = dbrPeriodMonth.dtmPayDate;

                    // SaveRow updates when lngPKCompanyMonth is above zero and inserts otherwise.
                    // No key is copied from the period month row.
                    blnResult = objCompanyMonth.SaveRow(drCompanyMonth, ref intPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        public bool GetPayslipDateFromDateWithinPeriod(DateTime dtmDateInPeriod, ref DateTime dtmPayslipDate, int vintPKLUTaxYear, int vintPKCompany)
        {
            // Maps a date to the pay date of the company month that holds it, keeping the hour and
            // minute of the input. A date on or after one year past the tax year start skips the
            // table and becomes the same date one month later.
            bool blnResult = true;

            // Used only to fill the cache below.
            clsCompanyMonth objCompanyMonth = new clsCompanyMonth();

            try
            {
                // All company month rows are loaded once through GetCompanyMonthRows, with no
                // filter on company or tax year. Later calls on the same instance reuse them, and
                // the lookup below picks the company's rows.
                if (dtCompanyMonth == null)
                {
                    dtCompanyMonth = new IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable();
                    blnResult = objCompanyMonth.GetCompanyMonthRows(ref dtCompanyMonth);
                }

                // Example: 10 May 14:30 past this boundary gives 10 June 14:30. AddMonths clamps
                // to the month's last day, so 31 January gives 28 or 29 February.
                if (dtmDateInPeriod >= Convert.ToDateTime(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1)))
                {
                    //if beyond 
                    dtmPayslipDate = dtmDateInPeriod.AddMonths(1);
                }
                else
                {
                    //if within range
                    if (blnResult)
                    {
                        // A row matches when its start date is strictly before the date and its
                        // end date is on or after it. A date equal to a row's start date therefore
                        // falls in the row before it. When several rows match, the first in table
                        // order wins.
                        var drMatchMonth = dtCompanyMonth.AsEnumerable().Where(d => d.lngFKCompany == vintPKCompany && d.dtmMonthStartDate < dtmDateInPeriod && d.dtmMonthEndDate >= dtmDateInPeriod).FirstOrDefault();
                        if (drMatchMonth != null)
                        {
                            dtmPayslipDate = drMatchMonth.dtmPayDate;
                            // The input's hours and minutes are added to the pay date's own value,
                            // and seconds are dropped. Example: pay date 25 April 00:00 with input
                            // 12 April 09:45 gives 25 April 09:45.
                            dtmPayslipDate = dtmPayslipDate.AddHours(dtmDateInPeriod.Hour);
                            dtmPayslipDate = dtmPayslipDate.AddMinutes(dtmDateInPeriod.Minute);
                        }
                        else
                        {
                            // With no matching row, dtmPayslipDate keeps the value the caller
                            // passed in. It is also left untouched when loading the cache fails.
                            blnResult = false;
                        }
                    }                    
                }                
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        
        public bool GetCompanyMonthByCompanyMonthNumber(ref IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth, int vlngFKCompany, int vlngCompanyMonth)
        {
            // Returns the DAL's flag unchanged. Callers below read Rows[0] of the filled table as
            // the one row for that company and month number.
            bool blnResult = true;

            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {

                blnResult = objDALCompanyMonth.SelectByFKCompanyMonthNumber(vlngFKCompany, vlngCompanyMonth, ref rdtCompanyMonth);

            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        public bool GetPayslipDateForPreviousMonthFromPayPeriod(int vlngPKCompany, int vintPayPeriod, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency, ref DateTime rdtmPayslipDate)
        {
            // Returns the pay date of the company month before vintPayPeriod. For period 1 there
            // is no earlier month number, so period 1's own pay date is moved back by the
            // frequency's increment, counted in months.
            bool blnResult = true;

            try
            {
                int intPreviousPayPeriod;

                clsCompanyMonth objCompanyMonth = new clsCompanyMonth();

                IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth = new QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable();
                IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow drCompanyMonth;

                GalneRen.Payroll.EnumConversion.clsEnumConversion objEnumConversion = new GalneRen.Payroll.EnumConversion.clsEnumConversion();

                // Filled by GetIncrementFromPayFrequencyEnum and used only in the period 1 branch.
                int intInc = 0;

                //get previous period
                intPreviousPayPeriod = vintPayPeriod - 1;

                //check inputs
                if (venmPayFrequency != GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly &&
                    venmPayFrequency != GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly &&
                    venmPayFrequency != GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly &&
                    venmPayFrequency != GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly)
                {
                    // Any frequency other than these four makes the result false. The lookups
                    // below still run, and none of them sets the result back to true.
                    blnResult = false;
                }

                // Period 1 is worked out from its own row, not from a lookup of period 0.
                if (vintPayPeriod == 1)
                {
                    //if voluntary revenue because hmrc won't allow import files to jump to a new tax year and have to go 12,13,14,1,2,3,4
                    //use this code

                    if (objEnumConversion.GetIncrementFromPayFrequencyEnum(venmPayFrequency, ref intInc))
                    {
                        if (objCompanyMonth.GetCompanyMonthByCompanyMonthNumber(ref dtCompanyMonth, vlngPKCompany, vintPayPeriod))
                        {
                            // Takes the first row the lookup returned.
                            drCompanyMonth = (QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow)dtCompanyMonth.Rows[0];

                            rdtmPayslipDate = drCompanyMonth.dtmPayDate;
                            // Negating the increment moves the date backwards. If the increment is
                            // 1, a period 1 pay date of 25 April gives 25 March.
                            intInc *= -1;
                            rdtmPayslipDate = rdtmPayslipDate.AddMonths(intInc);
                        }
                        else
                        {
                            blnResult = false;
                        }
                    }
                    else
                    {
                        blnResult = false;
                    }
                }
                else if (objCompanyMonth.GetCompanyMonthByCompanyMonthNumber(ref dtCompanyMonth, vlngPKCompany, intPreviousPayPeriod))
                {
                    // For any other period, the pay date of row vintPayPeriod − 1 is returned as
                    // stored. Period 5 gives month 4's pay date with no shift.
                    drCompanyMonth = (QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow)dtCompanyMonth.Rows[0];

                    rdtmPayslipDate = drCompanyMonth.dtmPayDate;
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }

        public bool GetPeriodFromDate(int vlngPKCompany, GalneRen.AutoEnrolment.Enums.PayPeriodPRPType vlngenmPayPeriodPRPType, DateTime vdtmDate, ref int rintPeriod)
        {
            // Starts as false, so a company with no rows, or a date that falls in no row, returns
            // false and leaves rintPeriod untouched. Rows are tested in table order, and the first
            // hit sets rintPeriod to that row's month number.
            bool blnResult = false;

            try
            {
                // Used only by the last branch, for PRP types that are neither Calendar nor
                // Payslip.
                clsPay objPay = new clsPay();
                clsCompanyMonth objCompanyMonth = new clsCompanyMonth();

                IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth = new QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable();

                GalneRen.Payroll.EnumConversion.clsEnumConversion objEnumConversion = new GalneRen.Payroll.EnumConversion.clsEnumConversion();

                if (objCompanyMonth.GetRowsByFKCompany(vlngPKCompany, ref dtCompanyMonth))
                {
                    foreach (QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow drCompanyMonth in dtCompanyMonth.Rows)
                    {
                        // Calendar bounds include both ends, unlike the start-exclusive test in
                        // GetPayslipDateFromDateWithinPeriod.
                        if (vlngenmPayPeriodPRPType == QPAYECalcModes.PayPeriodPRPType.Calendar)
                        {
                            if (vdtmDate >= drCompanyMonth.dtmMonthStartDate && vdtmDate <= drCompanyMonth.dtmMonthEndDate)
                            {
                                rintPeriod = drCompanyMonth.lngMonthNumber;
                                blnResult = true;
                                break;
                            }
                        }
                        else if (vlngenmPayPeriodPRPType == QPAYECalcModes.PayPeriodPRPType.Payslip)
                        {
                            // The window runs from one month before the pay date, exclusive, up to
                            // the pay date, inclusive. Example: pay date 28 April covers dates
                            // after 28 March up to and including 28 April.
                            if (vdtmDate > drCompanyMonth.dtmPayDate.AddMonths(-1) && vdtmDate <= drCompanyMonth.dtmPayDate)
                            {
                                rintPeriod = drCompanyMonth.lngMonthNumber;
                                blnResult = true;
                                break;
                            }
                        }
                        else
                        {
                            // The rows are not read here. The first row alone triggers a monthly
                            // tax period lookup from the date, and the loop ends, so this branch
                            // still needs at least one company month row to run.
                            blnResult = objPay.GetTaxWMFromPayslipDate(vdtmDate, GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly, ref rintPeriod);
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnResult;
        }
        public bool GetNextCompanyMonthRowByDate(int vintFKCompany, DateTime vdtmDate, ref IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            // The rule for which row counts as next lives in SelectNextByFKCompanyAndDate. Its
            // flag and rows pass straight through.
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectNextByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        public bool GetLastCompanyMonthRowByDate(int vintFKCompany, DateTime vdtmDate, ref IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            // Same pattern as GetNextCompanyMonthRowByDate, using SelectLastByFKCompanyAndDate to
            // pick the row.
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectLastByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        public bool GetPayPeriodEndDateFromDateWithinPeriod(int vintPKCompany, DateTime dtmDateInPeriod, ref DateTime rdtmPayPeriodEndDate)
        {
            // Finds the end date of the period holding dtmDateInPeriod from the company's rows.
            // The tests run in order: past the tax year end, past the last row's end date, not a
            // pay date, then on a pay date. The first test that holds decides the result, and
            // "last row" means the last in table order.
            bool blnResult = true;

            clsCompanyMonth objCompanyMonth = new clsCompanyMonth();
            IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth = new IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable();

            try
            {
                if (objCompanyMonth.GetRowsByFKCompany(vintPKCompany, ref dtCompanyMonth))
                {
                    // On or after the tax year end, the result is the last row's end date plus one
                    // month. A last row ending 31 March gives 30 April, because AddMonths clamps
                    // to the month end.
                    if (dtmDateInPeriod >= Convert.ToDateTime(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearEnd))
                    {
                        rdtmPayPeriodEndDate = dtCompanyMonth.AsEnumerable().LastOrDefault().dtmMonthEndDate.AddMonths(1);
                    }
                    else if (dtmDateInPeriod >= Convert.ToDateTime(dtCompanyMonth.AsEnumerable().LastOrDefault().dtmMonthEndDate))
                    {
                        rdtmPayPeriodEndDate = dtCompanyMonth.AsEnumerable().LastOrDefault().dtmMonthEndDate;
                    }
                    else if (!TestExpressionForMatchingPayDate(dtCompanyMonth, dtmDateInPeriod))
                    {
                        var drMatchMonth = dtCompanyMonth.AsEnumerable().Where(d => d.dtmMonthStartDate < dtmDateInPeriod && d.dtmMonthEndDate >= dtmDateInPeriod).FirstOrDefault();
                        if (drMatchMonth != null)
                        {
                            rdtmPayPeriodEndDate = drMatchMonth.dtmMonthEndDate;
                        }
                        else
                        {
                            blnResult = false;
                        }
                    }
                    else if (dtmDateInPeriod >= Convert.ToDateTime(dtCompanyMonth.AsEnumerable().Where(d => d.dtmPayDate == dtmDateInPeriod).FirstOrDefault().dtmPayDate))
                    {
                        rdtmPayPeriodEndDate = dtCompanyMonth.AsEnumerable().Where(d => d.dtmPayDate == dtmDateInPeriod).FirstOrDefault().dtmMonthEndDate;
                    }
                    else
                    {
                        rdtmPayPeriodEndDate = dtCompanyMonth.AsEnumerable().Where(d => d.dtmMonthStartDate < dtmDateInPeriod && d.dtmMonthEndDate >= dtmDateInPeriod).FirstOrDefault().dtmMonthEndDate;
                    }
                }

            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        public bool TestExpressionForMatchingPayDate(IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable dtCompanyMonth, DateTime dtmDateInPeriod)
        {
            // True when at least one row's pay date equals dtmDateInPeriod exactly, time of day
            // included. A date one minute off a pay date gives false.
            bool blnResult = true;
            IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow dbrCompanyMonth;

            try
            {
                dbrCompanyMonth = dtCompanyMonth.AsEnumerable().Where(d => d.dtmPayDate == dtmDateInPeriod).FirstOrDefault();
                
                if (dbrCompanyMonth == null)
                {
                    blnResult = false;
                }
            }
            catch (SqlException)
            {
                // Unlike the other methods, this one reports any exception, including a null
                // table, as false instead of rethrowing it.
                blnResult = false;
            }
            catch (Exception)
            {
                blnResult = false;
            }

            return blnResult;
        }
        
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow rdrCompanyMonth)
        {
            // Puts neutral values in every column except the key. Numbers and flags become zero or
            // false, and the dates become the shared default date constant.
            bool blnResult = true;

            try
            {
                // lngPKCompanyMonth is not set here, so what SaveRow does with this row still
                // depends on the key the row already holds.
                rdrCompanyMonth.lngFKCompany = 0;
                rdrCompanyMonth.lngMonthNumber = 0;
                rdrCompanyMonth.dtmMonthStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyMonth.dtmMonthEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyMonth.dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                rdrCompanyMonth.blnSSPRecoveryDue = false;
                rdrCompanyMonth.lngFKCompanyMonthPreviousYear = 0;
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            
            return blnResult;
        }

        //Standard Methods
        public bool GetCompanyMonthRow(int vintPK, ref QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            // Fills rdtCompanyMonth with the row whose key is vintPK. The overload below does the
            // same into a list.
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectRow(vintPK, ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool GetCompanyMonthRow(int vintPK, ref List<QTACDALInt.Lists.Table.CompanyMonth> rlsCompanyMonth)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectRow(vintPK, ref rlsCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Loads every company month row with no filter. GetPayslipDateFromDateWithinPeriod fills
        /// its cache through this overload.
        /// </summary>
        public bool GetCompanyMonthRows(ref QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectRows(ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool GetCompanyMonthRows(ref List<QTACDALInt.Lists.Table.CompanyMonth> rlsCompanyMonth)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectRows(ref rlsCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Deletes the single row with key vintPK.
        /// </summary>
        public bool DeleteCompanyMonthRow(int vintPK)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.DeleteRow(vintPK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// DeleteRows takes no filter, so this call applies to the whole company month table, not
        /// one company.
        /// </summary>
        public bool DeleteCompanyMonthRows()
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.DeleteRows();
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// The row reaches the DAL only after ValidateCompanyMonth passes, and the caller's message
        /// list goes to the validator. A failed validation returns false, no insert runs, and
        /// rintPKRowJustInserted is left as passed.
        /// </summary>
        public bool InsertRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vdrCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.InsertRow(vdrCompanyMonth, ref rintPKRowJustInserted);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// List-item form of the insert above, with the same validate-then-insert order.
        /// </summary>
        public bool InsertRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vobjCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.InsertRow(vobjCompanyMonth, ref rintPKRowJustInserted);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Same as the first insert, but runs on the caller's connection and transaction.
        /// </summary>
        public bool InsertRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vdrCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.InsertRow(vdrCompanyMonth, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool InsertRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vobjCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.InsertRow(vobjCompanyMonth, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Validates first, like the inserts. A failed validation returns false and no update runs.
        /// </summary>
        public bool UpdateRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vdrCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.UpdateRow(vdrCompanyMonth);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool UpdateRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vobjCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.UpdateRow(vobjCompanyMonth);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Transaction form of the update. CreateDefaultTaxMonthsFromPeriodMonths reaches this
        /// overload or the matching insert through SaveRow.
        /// </summary>
        public bool UpdateRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vdrCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.UpdateRow(vdrCompanyMonth, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool UpdateRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();
            clsCompanyMonthValidate objBLLValidateCompanyMonth = new clsCompanyMonthValidate();

            try
            {
                if (objBLLValidateCompanyMonth.ValidateCompanyMonth(vobjCompanyMonth, ref rlsBLLMessage))
                {
                    blnResult = objDALCompanyMonth.UpdateRow(vobjCompanyMonth, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = false;
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool SaveRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The key decides the path: above zero updates, while zero or a negative key inserts.
            // Only the insert path sets rintPKRowJustInserted.
            bool blnResult = true;

            try
            {
                if (vdrCompanyMonth.lngPKCompanyMonth > 0)
                {
                    blnResult = UpdateRow(vdrCompanyMonth, ref rlsBLLMessage);
                }
                else
                {
                    blnResult = InsertRow(vdrCompanyMonth, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool SaveRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;

            try
            {
                if (vobjCompanyMonth.lngPKCompanyMonth > 0)
                {
                    blnResult = UpdateRow(vobjCompanyMonth, ref rlsBLLMessage);
                }
                else
                {
                    blnResult = InsertRow(vobjCompanyMonth, ref rintPKRowJustInserted, ref rlsBLLMessage);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Transaction form of SaveRow, with the same key rule.
        /// </summary>
        public bool SaveRow(QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;

            try
            {
                if (vdrCompanyMonth.lngPKCompanyMonth > 0)
                {
                    blnResult = UpdateRow(vdrCompanyMonth, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = InsertRow(vdrCompanyMonth, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        public bool SaveRow(QTACDALInt.Lists.Table.CompanyMonth vobjCompanyMonth, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnResult = true;

            try
            {
                if (vobjCompanyMonth.lngPKCompanyMonth > 0)
                {
                    blnResult = UpdateRow(vobjCompanyMonth, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
                else
                {
                    blnResult = InsertRow(vobjCompanyMonth, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
                }
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Loads all rows of one company. GetPeriodFromDate and
        /// GetPayPeriodEndDateFromDateWithinPeriod read through this method, so the table's row
        /// order is the order those methods test in.
        /// </summary>
        public bool GetRowsByFKCompany(int vintFK, ref QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectByFKCompany(vintFK, ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Loads the rows whose lngFKCompanyMonthPreviousYear equals vintFK.
        /// </summary>
        public bool GetRowsByFKCompanyMonthPreviousYear(int vintFK, ref QTACDALInt.Datasets.Standard.dstCompanyMonth.tblCompanyMonthDataTable rdtCompanyMonth)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.SelectByFKCompanyMonthPreviousYear(vintFK, ref rdtCompanyMonth);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Deletes every row of one company.
        /// </summary>
        public bool DeleteRowsByFKCompany(int vintFK)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.DeleteByFKCompany(vintFK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Deletes the rows whose lngFKCompanyMonthPreviousYear equals vintFK.
        /// </summary>
        public bool DeleteRowsByFKCompanyMonthPreviousYear(int vintFK)
        {
            bool blnResult = true;
            QTACDALInt.clsDALCompanyMonth objDALCompanyMonth = new QTACDALInt.clsDALCompanyMonth();

            try
            {
                blnResult = objDALCompanyMonth.DeleteByFKCompanyMonthPreviousYear(vintFK);
            }
            catch (SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }
        #endregion


    }
}
