using System;
using System.Collections.Generic;

using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using GalneRen.Payroll;

namespace VALRAVAN
{
    /// <summary>
    /// Description: Workings Business Logic
    /// </summary>
    public partial class clsPay
    {
        /// <summary>
        /// This procedure loads the most recent pay month number for Fortnightly and Monthly Pay Frequencies
        /// </summary>        
        /// <param name="vintFKCompany">int: Foreign Key for Company Table</param>
        /// <param name="rintPayMonthPeriod">Return int: The latest or most recent Pay Month Period for the company</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestPayMonthPeriodByFKCompany(int vintFKCompany, ref int rintPayMonthPeriod)
        {
            bool result = true;

            // Each call makes its own data-layer object and keeps no state between calls.
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {

                result = vobjPay.SelectLatestPayMonthPeriodByFKCompany(vintFKCompany, ref rintPayMonthPeriod);

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {

                // Setting result before a rethrow has no effect on the caller. The rethrow also
                // resets the stack trace, so the trace starts in this method.
                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;
        }//eof method

        /// <summary>
        /// This procedure loads the last monthly pay period end date for the company given.
        /// This is intended for W2 and W4 employees who have been paid but need tax end dates.
        /// </summary>        
        /// <param name="rdtmLatestEndDate">Return Date: Latest End Date for the pay period</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestMonthlyEndDateByFKCompany(int vintFKCompany, ref DateTime rdtmLatestEndDate)
        {
            //variables
            bool result = false;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            int vintLatestPayMonthPeriod = 0;

            DateTime vdtmDefaultDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            DateTime vdtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            DateTime vdtmEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            try
            {

                // The month number from the latest-period lookup is used as the period to fetch
                // dates for, so if no period is found the end date is never written and the
                // caller's value stays as it was.
                if (GetLatestPayMonthPeriodByFKCompany(vintFKCompany, ref vintLatestPayMonthPeriod))
                {
                    // Because we ask for latest monthly period then only monthly records will 
                    // ever get returned
                    if (GetStartAndEndOfPayPeriod(vintFKCompany, vintLatestPayMonthPeriod,
                        "Monthly", ref vdtmDefaultDate, ref rdtmLatestEndDate,
                        ref vdtmStartDate, ref vdtmEndDate))
                    {
                        // result starts false and is set true only when both lookups succeed.
                        result = true;
                    }

                }//eof if latest pay period month found for company

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;
        }//eof method


        /// <summary>
        /// Gets a list of the employees payslips that have not been supersceded to calculate if the latest payslip has been superseded
        /// </summary>        
        /// <param name="vintFKEmployee">int: Foreign Key for Employee Table</param>
        /// <param name="rdtPay">Return Data Table: PayDataTable</param>
        /// <returns>bool: TRUE: Record found, FALSE: No records</returns>
        public bool GetPaySuperseededForEmployeeAndPayWM(int vintFKEmployee, int vintPayWM, int vintFKPayFrequency, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;

            // variables
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();


            try
            {

                // The data layer takes frequency before period, the reverse of this method's own
                // parameter order; keep the swap if either signature changes.
                result = vobjPay.SelectPaySuperseededForEmployeeAndPayWM(vintFKEmployee, vintFKPayFrequency, vintPayWM, ref rdtPay);


            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;
        }//eof method

        /// <summary>
        /// Procedure marks the first superseded pay record for the employee and pay period as chargeable for reprocessing.
        /// </summary>
        /// <param name="vintFKEmployee">int: Foreign Key for Employee Table</param>
        /// <param name="vintPayWM">int: Pay Week Month Number</param>        
        public bool UpdateFirstSuperceededRecordToChargable(int vintFKEmployee, int lngFKPayFrequency, int vintPayWM)
        {
            bool result = true;

            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();
            dstPay.tblPayRow rdrPay;
            List<clsBLLMessage> vlsBLLMessage = new List<clsBLLMessage>();

            try
            {
                // The frequency is passed to the shared lookup with the pay period in second
                // place, matching that method's parameter order rather than this method's.
                if (GetPaySuperseededForEmployeeAndPayWM(vintFKEmployee, vintPayWM, lngFKPayFrequency, ref vdtPay))
                {
                    if (vdtPay.Rows.Count > 0)
                    {
                        // Only the first row returned is marked, so the order the data layer
                        // returns superseded rows decides which pay is charged.
                        rdrPay = (dstPay.tblPayRow)vdtPay.Rows[0];
                        // A reprocessing charge of 2 is the value this method writes to flag the
                        // row as chargeable; SetRowDefaults starts every new row at 0.
                        rdrPay.lngenmReprocessingCharge = 2;

                        // UpdateRow writes the row back, and its result becomes the result of this
                        // method, so false here can mean the save failed even though a row was
                        // found.
                        result = UpdateRow(rdrPay, ref vlsBLLMessage);

                    }
                    else
                    {
                        // An empty table is treated the same as a failed lookup: no row is changed
                        // and false is returned.
                        result = false;
                    }

                }
                else
                {
                    result = false;
                }


            }
            catch (Exception exception)
            {
                throw exception;
            }

            return result;
        }//eof method

        /// <summary>
        /// Method to tell if the pay has been superseded
        /// </summary>
        /// <param name="vintFKEmployee"></param>
        /// <param name="lngFKPayFrequency"></param>
        /// <param name="vintPayWM"></param>
        /// <returns></returns>
        public bool IsPaySuperseededForEmployeeAndPayWM(int vintFKEmployee, int lngFKPayFrequency, int vintPayWM)
        {
            bool result = true;

            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();

            try
            {
                //Ask the database for any pay for that employee and period with lngFKPayBackProcessPrevious filled
                if (GetPaySuperseededForEmployeeAndPayWM(vintFKEmployee, vintPayWM, lngFKPayFrequency, ref vdtPay))
                {
                    //If it contains any rows then processing for that period of pay has started
                    if (vdtPay.Rows.Count > 0)
                    {
                        result = true;
                    }
                    else
                    {
                        result = false;
                    }

                }
                else
                {
                    result = false;
                }

            }
            catch (Exception exception)
            {
                throw exception;
            }

            return result;
        }//eof method

        /// <summary>
        /// This method finds the latest payslip date for the company and for the pay frequency requested
        /// </summary>        
        /// <param name="vintFKCompany">int: Foreign Key for Company Table</param>
        /// <param name="rdtmLatestPayDate">Return date: Latest pay date for the selected pay frequency</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestPayslipDateByFKCompanyByenmPayFrequency(int vintFKCompany, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency, ref DateTime rdtmLatestPayDate)
        {
            bool result = true;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            try
            {

                result = vobjPay.SelectLatestPayslipDateByFKCompanyByenmPayFrequency(vintFKCompany,venmPayFrequency, ref rdtmLatestPayDate);

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method

        /// <summary>
        /// This method finds the latest "Pay period end date" for the company
        ///</summary>        
        /// <param name="vintFKCompany">int: Foreign Key for Company Table</param>
        /// <param name="rdtmLatestPayPeriodEndDate">Return date: Latest pay period end date for the company</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestPayPeriodEndDateByFKCompany(int vintFKCompany, ref DateTime rdtmLatestPayPeriodEndDate)
        {
            bool result = false;
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            DateTime vdmtLatestPayslipDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            DateTime vdmtLatestPayPeriodEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            DateTime vdmtLatestPayPeriodEndDateRetrieved = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            clsCompanyWeek vobjWeek = new clsCompanyWeek(); //used a lot - instantiate one for speed
            clsCompanyTwoWeek vobjTwoWeek = new clsCompanyTwoWeek(); //used a lot - instantiate one for speed
            clsCompanyFourWeek vobjFourWeek = new clsCompanyFourWeek(); //used a lot - instantiate one for speed
            clsCompanyMonth vobjMonth = new clsCompanyMonth(); //used a lot - instantiate one for speed

            try
            {

                // Every pay frequency value is tried in turn, and the latest end date across all
                // of them is kept, so a company paid on several frequencies gets the single latest
                // period end.
                foreach (GalneRen.Payroll.Enums.PayFrequency vlngenmPayFrequency in Enum.GetValues(typeof(GalneRen.Payroll.Enums.PayFrequency)))
                {
                    //Don't bother with Null value range (0)
                    if (vlngenmPayFrequency != 0)
                    {
                        if (GetLatestPayslipDateByFKCompanyByenmPayFrequency(
                                vintFKCompany, vlngenmPayFrequency, ref vdmtLatestPayslipDate))
                        {

                            switch (vlngenmPayFrequency)
                            {
                                case GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly:
                                    if (vobjTwoWeek.GetPayPeriodEndDateFromDateWithinPeriod(
                                        vintFKCompany, vdmtLatestPayslipDate, ref vdmtLatestPayPeriodEndDateRetrieved))
                                    {
                                        // Only the date parts are compared. The running value
                                        // starts at the default date, so the first end date that
                                        // is found replaces it.
                                        if (vdmtLatestPayPeriodEndDateRetrieved.Date > vdmtLatestPayPeriodEndDate.Date)
                                        {
                                            vdmtLatestPayPeriodEndDate = vdmtLatestPayPeriodEndDateRetrieved;
                                        }
                                    }//eof selecting date from company two week
                                    break;
                                case GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly:
                                    if (vobjFourWeek.GetPayPeriodEndDateFromDateWithinPeriod(
                                        vintFKCompany, vdmtLatestPayslipDate, ref vdmtLatestPayPeriodEndDateRetrieved))
                                    {
                                        if (vdmtLatestPayPeriodEndDateRetrieved.Date > vdmtLatestPayPeriodEndDate.Date)
                                        {
                                            vdmtLatestPayPeriodEndDate = vdmtLatestPayPeriodEndDateRetrieved;
                                        }
                                    }//eof selecting date from company four week
                                    break;
                                // Monthly and all three NotMonthly frequencies share the company
                                // month calendar, so their end dates come from month rows.
                                case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly:
                                case GalneRen.Payroll.Enums.PayFrequency.NotMonthlyWeekly:
                                case GalneRen.Payroll.Enums.PayFrequency.NotMonthlyFortnightly:
                                case GalneRen.Payroll.Enums.PayFrequency.NotMonthlyFourWeekly:
                                    if (vobjMonth.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany,
                                        vdmtLatestPayslipDate, ref vdmtLatestPayPeriodEndDateRetrieved))
                                    {
                                        if (vdmtLatestPayPeriodEndDateRetrieved.Date > vdmtLatestPayPeriodEndDate.Date)
                                        {
                                            vdmtLatestPayPeriodEndDate = vdmtLatestPayPeriodEndDateRetrieved;
                                        }
                                    }
                                    break;
                                case 0:
                                    break;
                                case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly:
                                    if (vobjWeek.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany,
                                         vdmtLatestPayslipDate, ref vdmtLatestPayPeriodEndDateRetrieved))
                                    {
                                        if (vdmtLatestPayPeriodEndDateRetrieved.Date > vdmtLatestPayPeriodEndDate.Date)
                                        {
                                            vdmtLatestPayPeriodEndDate = vdmtLatestPayPeriodEndDateRetrieved;
                                        }
                                    }
                                    break;
                            }
                        }
                    }


                }//eof foreach
            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }
            finally
            {
                //if there is some data then set the return result to true and get the latest pay period end date
                if (vdmtLatestPayPeriodEndDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                {
                    result = true;
                    rdtmLatestPayPeriodEndDate = vdmtLatestPayPeriodEndDate;
                }
                else
                {
                    rdtmLatestPayPeriodEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
                }

            }//eof try/catch/finally

            return result;
        }//eof method


        /// <summary>
        /// This method returns the latest pay record (looks at pay date) for the selected Employee
        /// </summary>        
        /// <param name="vintFK">int: Foreign key for Employee</param>
        /// <param name="rdrPay">Return Row: pay row</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestPayRecordByFKEmployee(int vintFK, ref dstPay.tblPayRow rdrPay)
        {
            bool result = true;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();

            try
            {

                result = vobjPay.SelectByFKEmployeeNotSuperseded(vintFK, ref vdtPay);
                // Rows are taken as ordered by the data layer; the last row is treated as the
                // latest, so that ordering must stay ascending by pay date.
                if (vdtPay.Count > 0)
                {
                    //zero bsaed so don't add to the count
                    rdrPay = (dstPay.tblPayRow)vdtPay[vdtPay.Rows.Count - 1];
                }
            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method


        /// <summary>
        /// Procedure that returns the latest pay record (looks at pay date) for the selected Employee
        /// </summary>
        /// <param name="vintFK">int: Foreign key for Employee</param>
        /// <returns>System.DateTime</returns>
        public static System.DateTime GetLatestPayDateByFKEmployee(int vintFK)
        {
            //variables            
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            dstPay.tblPayRow rdrPay;
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();
            clsPay vobjPayBLL = new clsPay();
            // Returned as DateTime.MinValue when the employee has no pay found.
            DateTime vdtmPayslipDate = new DateTime();


            try
            {
                // A detached placeholder row is passed in so that rdrPay is never null. If no pay
                // exists the placeholder comes back unchanged, and its lngPKPay would be read.
                rdrPay = (dstPay.tblPayRow)vdtPay.NewRow();
                if (vobjPayBLL.GetLatestPayRecordByFKEmployee(vintFK, ref rdrPay))
                {
                    //get the latest pay date from the tblPay
                    vdtmPayslipDate = GetPayslipDateByPKPay(rdrPay.lngPKPay);
                }

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {

                //re-throw it up the stack to be handled
                throw sqlException;


            }
            catch (Exception exception)
            {


                throw exception;

            }

            return vdtmPayslipDate;


        }


        /// <summary>
        /// This method returns the latest closed pay record (looks at pay date) for the selected Employee
        /// </summary>        
        /// <param name="vintFK">int: Foreign key for Employee</param>
        /// <param name="rdrPay">Return Row: pay row</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetLatestClosedPayRecordByFKEmployee(int vintFK, ref dstPay.tblPayRow rdrPay)
        {
            bool result = true;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();
            int intRows = 0;

            try
            {

                // Only tables filled by SelectByFKEmployee are walked; a false return leaves
                // rdrPay as passed in and result still true, so callers cannot tell "none found"
                // from a hit by the return value alone.
                if (vobjPay.SelectByFKEmployee(vintFK, ref vdtPay))
                {
                    intRows = vdtPay.Rows.Count;
                    if (intRows > 0)
                    {
                        // Walks backwards from the last row looking for a row with lngPayStatus 3.
                        // The loop ends when the row just assigned has status 3 or when every row,
                        // row 0 included, has been tried. If no row has status 3, rdrPay is left
                        // holding row 0, the lowest row assigned.
                        do
                        {
                            intRows--;
                            //bug fix 23/1/2015 : lastest pay from accrue to limit will only find the first since the old code didn't fully iterate in the wrong order
                            if (intRows < 0) break;
                            rdrPay = vdtPay[intRows];
                        } while (vdtPay[intRows].lngPayStatus != 3);

                    }
                }

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method

        /// <summary>
        /// Procedure that returns the pensionable pay (earnings) of the latest payslip for the employee.
        /// </summary>
        /// <param name="intFKEmployee"></param>
        /// <returns></returns>
        public static double GetLatestPensionablePayFromPayByEmployee(int intFKEmployee)
        {
            //variables
            double dblPensionablePay = 0.0;
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();
            dstPay.tblPayRow vdrPay;
            clsPay vobjPay = new clsPay();


            try
            {
                // If no pay row exists the placeholder row is read, and its dblQualifyingEarnings
                // null check gives 0.0.
                vdrPay = (dstPay.tblPayRow)vdtPay.NewRow();
                if (vobjPay.GetLatestPayRecordByFKEmployee(intFKEmployee, ref vdrPay))
                {
                    //get the latest pay from the payslips
                    dblPensionablePay = vdrPay.IsdblQualifyingEarningsNull()
                                             ? 0.0
                                             : vdrPay.dblQualifyingEarnings;
                }
                else
                {
                    dblPensionablePay = 0.0;
                }

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                //re-throw it up the stack to be handled
                throw sqlException;


            }
            catch (Exception exception)
            {

                throw exception;

            }

            return dblPensionablePay;
        }//eof procedure



        /// <summary>
        /// This method returns the pay date of the pay record given
        /// </summary>
        /// <returns>DateTime</returns>
        /// <param name="vintPKPay">int: Primary Key for pay</param>
        public static System.DateTime GetPayslipDateByPKPay(int vintPKPay)
        {
            //variables
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();

            // When no pay row matches the key, the tax year start date is returned instead of a
            // blank date.
            DateTime vdtmPayDate = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart;

            try
            {

                if (vobjPay.SelectRow(vintPKPay, ref vdtPay))
                {
                    if (vdtPay.Rows.Count > 0)
                    {
                        vdtmPayDate = vdtPay[0].dtmPayDate;

                    }

                }

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {

                //re-throw it up the stack to be handled
                throw sqlException;


            }
            catch (Exception exception)
            {

                throw exception;

            }
            return vdtmPayDate;
        }



        /// <summary>
        /// This method returns the pay period end date for the company given for the pay week month and pay frequency
        ///</summary>
        /// <returns>DateTime: Pay period end date for the company</returns>
        /// <param name="lngTaxWM">Int: Pay Week Month</param>
        /// <param name="lngenmPayFrequency">Int: Pay Frequency</param>
        /// <param name="lngFKCompany">Int: Foreign Key for Company</param>
        public static System.DateTime GetPayPeriodEndDateForCompanyByPayWM(int lngTaxWM, int lngenmPayFrequency, int lngFKCompany)
        {
            //variables
            DateTime vdtmPayDate = new DateTime();


            clsCompanyMonth vobjCompanyMonth = new clsCompanyMonth();
            clsCompanyWeek vobjCompanyWeek = new clsCompanyWeek();
            clsCompanyTwoWeek vobjCompanyTwoWeek = new clsCompanyTwoWeek();
            clsCompanyFourWeek vobjCompanyFourWeek = new clsCompanyFourWeek();

            dstCompanyMonth.tblCompanyMonthDataTable vdtCompanyMonth = new dstCompanyMonth.tblCompanyMonthDataTable();
            dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth;
            dstCompanyWeek.tblCompanyWeekDataTable vdtCompanyWeek = new dstCompanyWeek.tblCompanyWeekDataTable();
            dstCompanyWeek.tblCompanyWeekRow vdrCompanyWeek;
            dstCompanyTwoWeek.tblCompanyTwoWeekDataTable vdtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
            dstCompanyTwoWeek.tblCompanyTwoWeekRow vdrCompanyTwoWeek;
            dstCompanyFourWeek.tblCompanyFourWeekDataTable vdtCompanyFourWeek = new dstCompanyFourWeek.tblCompanyFourWeekDataTable();




            // Only Monthly, NotMonthlyFortnightly and NotMonthlyWeekly go to the month calendar
            // here. NotMonthlyFourWeekly goes to none of the branches, so it returns
            // DateTime.MinValue.
            if (((lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly) || (lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.NotMonthlyFortnightly) || (lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.NotMonthlyWeekly)))
            {

                // monthly
                if (vobjCompanyMonth.GetCompanyMonthByCompanyMonthNumber(ref vdtCompanyMonth, lngFKCompany, lngTaxWM))
                {
                    // Only the first row is used when the lookup reports a match; an unmatched
                    // frequency or period gives DateTime.MinValue.
                    vdrCompanyMonth = (dstCompanyMonth.tblCompanyMonthRow)vdtCompanyMonth.Rows[0];


                    vdtmPayDate = vdrCompanyMonth.dtmMonthEndDate;
                }


            }
            else if (lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly)
            {
                // weekly
                if (vobjCompanyWeek.GetCompanyWeekByCompanyWeekNumber(ref vdtCompanyWeek, lngFKCompany, lngTaxWM))
                {
                    vdrCompanyWeek = (dstCompanyWeek.tblCompanyWeekRow)vdtCompanyWeek.Rows[0];

                    vdtmPayDate = vdrCompanyWeek.dtmWeekEndDate;
                }
            }
            else if (lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly)
            {
                // fortnightly
                if (vobjCompanyTwoWeek.GetCompanyTwoWeekByCompanyWeekNumber(ref vdtCompanyTwoWeek, lngFKCompany, lngTaxWM))
                {
                    vdrCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)vdtCompanyTwoWeek.Rows[0];

                    vdtmPayDate = vdrCompanyTwoWeek.dtmWeekEndDate;
                }

            }
            else if (lngenmPayFrequency == (int)GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly)
            {
                // fourweekly
                if (vobjCompanyFourWeek.GetCompanyFourWeekByCompanyWeekNumber(ref vdtCompanyFourWeek, lngFKCompany, lngTaxWM))
                {
                    IXVENOR.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekRow vdrCompanyFourWeek = (IXVENOR.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekRow)vdtCompanyFourWeek.Rows[0];

                    vdtmPayDate = vdrCompanyFourWeek.dtmWeekEndDate;
                }
            }

            return vdtmPayDate;

        }



        /// <summary>
        /// This method closes all pay for the pay period and returns the number of records affected
        /// </summary>                
        /// <param name="lngFKLUPayrollStatusOnHold">int: Payroll OnHold passed in so that DALPAY doesn't have to query the database</param>
        /// <param name="lngFKLUPayrollStatusLeft">int: Payroll Status Left passed in so that DALPAY doesn't have to query the database</param>
        /// <param name="lngFKLUPayrollStatusDueToLeave">int: Payroll Status Left due to leave within period passed in so that DALPAY doesn't have to query the database</param>
        /// <param name="lngEmployeeSelectionType">int: Selection type from constant.
        /// null/0 means default (are starting and have not yet left)
        /// 1 means on holiday during the period (leaving is ignored)
        /// 2 means Active employees, starters and leavers
        /// 3 Not leavers, employees on hold + starters</param>
        /// <param name="intRowsAffected">Return Int: The number of rows affected by the close pay period method</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool CloseAllForPayPeriod(int lngFKCompany, int lngFKDivision, int lngFKDepartment, int lngFKLocation, int lngFKLUPayFrequency,
            int lngPayPeriodFrom, int lngPayPeriodTo, int lngFKLUPayrollStatusOnHold, int lngEmployeeSelectionType, int lngFKLUPayrollStatusDueToLeave,
            int lngFKLUPayrollStatusLeft, ref int intRowsAffected)
        {
            bool result = true;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {

                // The on-hold, due-to-leave and left status keys are passed in by the caller, in
                // this order, which differs from the order they are listed in this method's
                // parameter comments.
                result = vobjPay.CloseAllForPayPeriod(lngFKCompany, lngFKDivision, lngFKDepartment, lngFKLocation, lngFKLUPayFrequency, lngPayPeriodFrom, lngPayPeriodTo,
                     lngFKLUPayrollStatusOnHold, lngEmployeeSelectionType, lngFKLUPayrollStatusDueToLeave, lngFKLUPayrollStatusLeft, ref intRowsAffected);


            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }

        /// <summary>
        /// Returns the pensionable pay after being processed by PAYE via the PAYE DLL
        /// </summary>
        /// <param name="vdblPensPay"></param>
        /// <param name="vlngenmPayFrequency"></param>
        /// <param name="vintPensWks"></param>
        /// <returns></returns>
        public static double ReturnPensionablePayByLimits(double vdblPensPay, GalneRen.Payroll.Enums.PayFrequency vlngenmPayFrequency, int vintPensWks)
        {
            //extract tax year
            short vintTaxYear = short.Parse("2018-2019".Substring(0, 4));

            double vdblPensionablePay = 0.0;
            short vintPayFrequency = 0;
            string vstrPayFrequency = "";


            try
            {

                QPAYE1819.PAYEX vobjPAYEX = new QPAYE1819.PAYEX();

                //clear out the MIs
                vobjPAYEX.PIN = "PAYE_LICENCE_PIN";
                vobjPAYEX.TaxYear = vintTaxYear;
                vobjPAYEX.PAYErr = 32767;
                // PayDate is set to 1 for the limits call.
                vobjPAYEX.PayDate = 1; //January
                vobjPAYEX.PAYErr = 32767;


                // The enum is turned into the text and short frequency codes that PAYEX expects;
                // only the text form is passed on.
                GalneRen.Payroll.EnumConversion.clsEnumConversion.GetPAYEXPayFrequencyValuesFromEnum(vlngenmPayFrequency, ref vstrPayFrequency,
                    ref vintPayFrequency);


                //Call the ReturnPensionablePayByLimits method in Orditax to get the pensionable pay for Pension and for the APP calls
                vdblPensionablePay = vobjPAYEX.ReturnPensionablePayByLimits(vdblPensPay, vstrPayFrequency, vintPensWks);

                // Any non-zero PAYErr after the call is raised as InvalidOperationException
                // carrying the code, so callers never receive a limited pay value that has an
                // error set.
                if (vobjPAYEX.PAYErr != 0)
                {
                    // raise the error from Orditax
                    throw new InvalidOperationException("Error " + vobjPAYEX.PAYErr.ToString() + " occured in PAYE1819.dll");
                }


            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                //re-throw it up the stack to be handled
                throw sqlException;


            }
            catch (Exception exception)
            {

                throw exception;

            }

            return vdblPensionablePay;
        }//eof procedure

        /// <summary>
        /// Returns a data table containing all the pays for the ID passed
        /// </summary>
        /// <param name="vstrID">String: Contribution Submission ID</param>
        /// <param name="rdtPayDependency">Return Data Table</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetPayDependencybystrID(string vstrID, ref IXVENOR.Datasets.Extended.dstxPayDependencyBystrID.spxSelectPayDependancybystrIDDataTable rdtPayDependency)
        {
            bool result = true;

            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {

                result = vobjPay.SelectPayDependencybystrID(vstrID, ref rdtPayDependency);

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {

                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }


        /// <summary>
        /// Procedure that inserts a new GUID into a data row if there is not already one inserted
        /// </summary>
        /// <param name="vdrPay"></param>
        public void InsertPayGuid(ref IXVENOR.Datasets.Standard.dstPay.tblPayRow vdrPay)
        {
            try
            {
                //check to see if a GUID already exists otherwise create one            
                try
                {
                    // Reading a null typed-row column throws StrongTypingException instead of
                    // returning null, so each catch also assigns a new GUID. An existing non-empty
                    // strID is never replaced.
                    if (string.IsNullOrEmpty(vdrPay.strID))
                    {
                        //create one
                        vdrPay.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    //create one
                    vdrPay.strID = Guid.NewGuid().ToString();
                }
                catch (InvalidCastException)
                {
                    //create one
                    vdrPay.strID =
                            Guid.NewGuid().ToString();
                }

            }
            catch (Exception)
            {

                throw;
            }

        }

        /// <summary>
        /// Procedure that inserts a new GUID into a pay entity if there is not already one inserted
        /// </summary>
        /// <param name="vobjPay"></param>
        /// <Date>5.5.17</Date>
        public void InsertPayGuid(ref IXVENOR.Lists.Table.Pay vobjPay)
        {
            try
            {
                //check to see if a GUID already exists otherwise create one            
                try
                {
                    // Same rule as the data-row overload: a missing or empty strID gets a new
                    // GUID, and an existing one is kept.
                    if (string.IsNullOrEmpty(vobjPay.strID))
                    {
                        //create one
                        vobjPay.strID = Guid.NewGuid().ToString();
                    }
                }
                catch (System.Data.StrongTypingException)
                {
                    //create one
                    vobjPay.strID = Guid.NewGuid().ToString();
                }
                catch (InvalidCastException)
                {
                    //create one
                    vobjPay.strID =
                            Guid.NewGuid().ToString();
                }

            }
            catch (Exception)
            {

                throw;
            }

        }


        /// <summary>       
        /// Method to return the count of duplicate GUID's that match the strID passed
        /// </summary>                
        /// <param name="strID">String: pay id to check</param>
        /// <returns>int: the number of duplicates found</returns>
        public static int GetCountOfDuplicatePaystrID(int vintPKPay, string strID)
        {
            //variables
            //the method here is to separate the layers so no code is executed in the front end
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();
            // This table is not used by the count query.
            dstPay.tblPayDataTable vdtPay = new dstPay.tblPayDataTable();
            int vintCount = 0;


            //get the count
            vobjPay.SelectCountOfDuplicatePaystrID(vintPKPay, strID, ref vintCount);

            return vintCount;


        }


        /// <summary>
        /// This method sets the payment record defaults. There are other methods in processing and CF (BFNew)
        /// to set some other default fields
        /// </summary>
        /// <param name="rdrPay"></param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool SetRowDefaults(ref IXVENOR.Datasets.Standard.dstPay.tblPayRow rdrPay)
        {
            //variables
            bool result = true;

            try
            {

                //FKs
                rdrPay.lngFKEmployee = 0;
                rdrPay.lngFKDivision = 0;
                rdrPay.lngFKDepartment = 0;
                rdrPay.lngFKLocation = 0;
                rdrPay.lngFKLUTaxYear = 0;
                rdrPay.lngFKLUPayFrequency = 0;
                rdrPay.lngFKLUNICode = 0;
                rdrPay.lngFKLUPaymentMethod = 0;

                //qpay opening mode
                rdrPay.blnQPayMode = false;

                //pay wk / mnth <256 but mysql doesn't support it
                rdrPay.lngTaxWM = 0;
                rdrPay.lngPayWM = 0;

                // The data-layer default date is used for every date column so rows are never
                // saved with a null date.
                rdrPay.dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.strTaxCode = "";
                rdrPay.blnCumulativeTaxBasis = false;
                rdrPay.blnDirector = false;
                rdrPay.dtmDirectorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;


                rdrPay.dblBFNIEarnings = 0;
                rdrPay.dblBFNIGrs = 0;
                rdrPay.dblBFSSP = 0;
                rdrPay.dblBFSMP = 0;
                rdrPay.dblBFSPP = 0;
                rdrPay.dblBFSAP = 0;
                rdrPay.dblBFSLoan = 0;
                rdrPay.dblBFWFTC = 0;
                rdrPay.dblP45GP = 0;
                rdrPay.dblP45Tax = 0;
                rdrPay.dblBFGP = 0;
                rdrPay.dblBFTax = 0;
                rdrPay.dblBFKTax = 0;
                rdrPay.dblBFRound = 0;

                rdrPay.dblBFHolsTaken = 0;

                rdrPay.dblBasicHrs = 0;
                rdrPay.dblBasicRate = 0;
                rdrPay.dblBasicPay = 0;

                rdrPay.dblProRataDaysWorked = 0;
                rdrPay.dblProRataDaysInPeriod = 0;

                rdrPay.lngSSPDays = 0;
                rdrPay.dblSSPAmount = 0;
                rdrPay.lngSSPStdDays = 0;
                rdrPay.lngSSPBasicAdj = 0;
                rdrPay.dblSSP = 0;

                rdrPay.dblSMP = 0;
                rdrPay.dblSPP = 0;
                rdrPay.dblSAP = 0;

                rdrPay.dblSMPReclaim = 0;

                rdrPay.dblHolDays = 0;

                rdrPay.blnCalculateStudentLoan = false;
                rdrPay.dblSLoanDedn = 0;

                rdrPay.dblNICars = 0;
                rdrPay.dblTaxGrs = 0;
                rdrPay.dblNIEE = 0;
                rdrPay.dblNIER = 0;
                rdrPay.dblNITotal = 0;
                rdrPay.dblNIEeRebate = 0;
                rdrPay.dblNIErRebate = 0;
                rdrPay.dblTax = 0;
                rdrPay.dblNIEeRefund = 0;
                rdrPay.dblNIErRefund = 0;
                rdrPay.strNIRefundNICode = "";
                rdrPay.dblNetPay = 0;
                rdrPay.dblPayForPeriod = 0;

                rdrPay.dblPayCF = 0;
                rdrPay.lngCFPeriods = 0;
                rdrPay.dblKTaxUnpaid = 0;
                rdrPay.dblGrossPay = 0;
                rdrPay.dblTaxCredits = 0;
                rdrPay.dblPensionDeductions = 0;
                rdrPay.dblOtherDeductions = 0;
                rdrPay.dblCFRound = 0;
                rdrPay.lngNoWksPay = 0;
                rdrPay.blnGrossToNet = false;
                rdrPay.blnExactNICMethod = false;
                // A status of 0 means a new row is never picked as closed by
                // GetLatestClosedPayRecordByFKEmployee, which looks for status 3.
                rdrPay.lngPayStatus = 0;
                rdrPay.lngFKPayBackProcessFirst = 0;
                // Superseded lookups look for a filled lngFKPayBackProcessPrevious, so a new row
                // starting at 0 is not counted as superseded.
                rdrPay.lngFKPayBackProcessPrevious = 0;
                rdrPay.lngFKPayBackProcessNext = 0;
                rdrPay.dtmCreationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.blnPrintAssistantRecord = false;
                rdrPay.dblSPPReclaim = 0;
                rdrPay.dblSAPReclaim = 0;

                rdrPay.dblHolidayPayCredits = 0;

                rdrPay.blnReportsIgnore = false;

                rdrPay.dblCFHolsTaken = 0;
                rdrPay.dblHolAllowance = 0;
                rdrPay.blnHolidayHours = false;
                rdrPay.dblCFTotalFreePayTD = 0;
                rdrPay.dblCFTotalTaxablePayTD = 0;
                rdrPay.dblBFTaxGrs = 0;
                rdrPay.lngNIRecalcFromPeriod = 0;
                rdrPay.blnPayslipPrinted = false;
                rdrPay.blnP11NIPrinted = false;
                rdrPay.blnP11TaxPrinted = false;
                rdrPay.blnP11ComboPrinted = false;
                rdrPay.blnP45Printed = false;
                rdrPay.blnFinalPayment = false;


                rdrPay.strPayslipMessage = "";
                rdrPay.lngChequeNumber = 0;
                rdrPay.dblBFGrossPay = 0;
                rdrPay.dblCFGrossPay = 0;
                rdrPay.dblOSPP = 0;
                rdrPay.dblOSPPReclaim = 0;
                rdrPay.dblBFOSPP = 0;
                rdrPay.blnDirectorsNIApplied = false;
                rdrPay.lngFKRTILog = 0;


                rdrPay.strBACSReference = "";
                rdrPay.dblQEPRP = 0;

                rdrPay.dblDedTaxNIC = 0;
                rdrPay.dblDedNoTaxNIC = 0;
                rdrPay.dblDedTaxNoNIC = 0;
                rdrPay.dblDedNoTaxNoNIC = 0;

                rdrPay.dblUKlessForiegnTaxDeduction = 0;
                rdrPay.blnForiegnTaxDeduction = false;
                rdrPay.dblBFUKlessForiegnTaxDeduction = 0;
                rdrPay.dblBFForeignTax = 0;

                rdrPay.dblQualifyingEarnings = 0;
                rdrPay.lngLateSubmissionReason = 0;
                rdrPay.lngAEContZeroReason = 0;
                rdrPay.dblErNICSaving = 0;
                rdrPay.dblErNICReinvestment = 0;
                rdrPay.blnStarterInPeriod = false;
                rdrPay.blnLeaverInPeriod = false;
                rdrPay.dtmPRPStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.dtmPRPEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.dblSharedPL = 0;
                rdrPay.dblBFSharedPL = 0; ;
                rdrPay.dblSharedPLReclaim = 0;
                rdrPay.dtmDatePayslipEmailed = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.lngWPKPay = 0;

                rdrPay.lngenmPortalRowStatus = 0;
                rdrPay.dtmUpdateContributionSubmissionsSent = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                rdrPay.lngenmPRPDefinition = 0; // not set
                rdrPay.dblPensionablePay = 0; // default
                rdrPay.lngenmContributionSubmissionMethod = 0;
                rdrPay.lngenmContributionSubmissionStatus = 0;
                rdrPay.lngWFKEmployee = 0; // not set
                rdrPay.lngenmInvoiceStatus = 0;

                rdrPay.lngWFKPortalRegistration = 0;

                rdrPay.dblTaxableBenefitTP = 0;
                rdrPay.dblBFTaxableBenefit = 0;
                rdrPay.blnBroughtForward = false;



                rdrPay.lngenmReprocessingReason = 0;
                // Starts at 0; UpdateFirstSuperceededRecordToChargable sets 2 to mark a chargeable
                // reprocess.
                rdrPay.lngenmReprocessingCharge = 0;
                rdrPay.lngFKPayrollGroup = 0;
                rdrPay.dblEENICReinvestment = 0;
                rdrPay.dblEETaxReinvestment = 0;
                rdrPay.dblSmartPensionReinvestment = 0;
                // An empty strID here is what lets InsertPayGuid assign the GUID later, when the
                // pay is saved.
                rdrPay.strID = ""; //don't create until the pay is saved/updated

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method




        /// <summary>
        /// Selects Pay row into a typed dataset data table given param
        /// </summary>
        /// <param name="vintPK">Pay query key</param>
        /// <param name="rdtPay">Return data table</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetPayRow(int vintPK, ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;

            //tell the IXVENOR to get a modified recordset
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {
                // result comes straight from the data layer; the row table is filled through the
                // ref argument.
                result = vobjPay.SelectRow(vintPK, ref rdtPay);
            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method

        /// <summary>
        /// Selects Pay row into an entity list given param
        /// </summary>
        /// <param name="vintPK">Pay query key</param>
        /// <param name="rlsPay">Return Entity List</param>
        /// <Date>12.5.17</Date>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetPayRow(int vintPK, ref List<Pay> rlsPay)
        {
            bool result = true;

            //tell the IXVENOR to get a modified recordset
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {
                result = vobjPay.SelectRow(vintPK, ref rlsPay);
            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {
                result = false;
                throw sqlException;

            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method


        /// <summary>
        /// Selects Pay rows into a typed dataset data table
        /// </summary>
        /// <param name="rdtPay">Return data table</param>
        /// <returns>bool: TRUE if recordset is found or FALSE if no records found</returns>
        public bool GetPayRows(ref dstPay.tblPayDataTable rdtPay)
        {
            bool result = true;

            //tell the IXVENOR to get a modified recordset
            IXVENOR.clsDALPay vobjPay = new IXVENOR.clsDALPay();

            try
            {

                result = vobjPay.SelectRows(ref rdtPay);

            }
            catch (System.Data.SqlClient.SqlException sqlException)
            {

                result = false;
                throw sqlException;


            }
            catch (Exception exception)
            {
                result = false;
                throw exception;

            }

            return result;

        }//eof method    

    }//eof class
}//eof namespace

//********eof:clsPay.cs
