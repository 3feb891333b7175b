/*
 * Looks up pay period end dates, pay records and reprocessing flags for payroll. It hands work to
 * the pay data-access class (clsDALPay) and to the company month, week, two-week and four-week
 * calendar classes. Several methods are thin wrappers: they create a clsDALPay, pass their
 * arguments through, and return its success flag, with results coming back in ref parameters. The
 * period-date methods choose which calendar table to read from the pay frequency, and some fall
 * back to date arithmetic when the calendar gives no row. The reprocessing methods fetch an
 * employee's superseded pay rows for one pay period, and either test for them or mark the first
 * one chargable.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DORVAVO;
using DORVAVO.Datasets.Standard;
using GalneRen.Generic.Constants;
using System.Windows.Forms;
using GalneRen.Generic.Enums;
using DORVAVO.Datasets;
using GalneRen.Generic;
using GalneRen.Payroll;

namespace BRASAVEL
{
    public partial class clsPay
    {
        
      /// <summary>
      /// Each of these instance keys starts at zero, so a new clsPay holds no pay frequency,
      /// company, division, department, location or employee key until one is assigned.
      /// </summary>
      private int mintFKLUPayFrequency = 0;
      private int mintFKCompany = 0;
      private int mintFKDivision = 0;
      private int mintFKDepartment = 0;
      private int mintFKLocation = 0;
      private int mintPKEmployee = 0;

      #region Get Next Period End Date
      /// <summary>
      /// gets the next pay period end date based on the last one, 
      /// to assist in the workout of special processing and for starting a new pay process
      /// </summary>
      /// <param name="intPKCompany"></param>
      /// <param name="vdtmDate"></param>
      /// <param name="rdtmPayPeriodEndDate"></param>
      /// <returns></returns>
      public bool GetNextPayPeriodEndDate(
            int intPKCompany,
            string strPayFrequency,
            DateTime vdtmDate,
            ref DateTime rdtmPayPeriodEndDate)
      {
         bool lblnReturn = true;
         // Starts at 1 and is overwritten by GetTaxWMForNextYearFromPayslipDate in the
         // weekly-based fallbacks. The fallbacks then multiply it by 7 to get the days added to
         // the last calendar row.
         int intTemp = 1;
         GalneRen.Generic.clsDate lclsDate = new GalneRen.Generic.clsDate();

         clsCompanyMonth lclsCompanyMonth = new clsCompanyMonth();
         clsCompanyWeek lclsCompanyWeek = new clsCompanyWeek();
         clsCompanyTwoWeek lclsCompanyTwoWeek = new clsCompanyTwoWeek();
         clsCompanyFourWeek lclsCompanyFourWeek = new clsCompanyFourWeek();

         dstCompanyMonth.tblCompanyMonthDataTable ldtCompanyMonth =
            new dstCompanyMonth.tblCompanyMonthDataTable();
         dstCompanyWeek.tblCompanyWeekDataTable ldtCompanyWeek =
            new dstCompanyWeek.tblCompanyWeekDataTable();
         dstCompanyTwoWeek.tblCompanyTwoWeekDataTable ldtCompanyTwoWeek =
            new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
         dstCompanyFourWeek.tblCompanyFourWeekDataTable ldtCompanyFourWeek =
            new dstCompanyFourWeek.tblCompanyFourWeekDataTable();

         // The output starts as the input date. An unrecognised frequency string drops to the
         // default branch and returns true with the date unchanged. The case labels are exact,
         // case-sensitive string matches, so "weekly" in lower case also lands in the default
         // branch.
         rdtmPayPeriodEndDate = vdtmDate;

         switch (strPayFrequency)
         {
            case "Weekly":
               // First choice is the company's next week row for the date. A call that succeeds
               // but returns no rows is turned into a failure, so the fallback below runs in both
               // cases.
               lblnReturn = lclsCompanyWeek.GetNextCompanyWeekRowByDate(
                  intPKCompany,
                  vdtmDate, 
                  ref ldtCompanyWeek);
               if (lblnReturn)
               {
                  if (ldtCompanyWeek.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyWeek[0].dtmWeekEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               // Fallback when the calendar has no next row. The method takes the company's last
               // week row and adds a number of weeks from the tax-year lookup. If this path
               // succeeds, the method returns true even though the first lookup failed.
               if (!lblnReturn)
               {
                  // The tax week lookup runs only when this call succeeds, and it fails on an empty
                  // result, so ldtCompanyWeek[0] below always has a row to read.
                  lblnReturn = lclsCompanyWeek.GetLastCompanyWeekRowByDate(
                     intPKCompany,
                     vdtmDate, 
                     ref ldtCompanyWeek);
                  lblnReturn = lblnReturn && this.GetTaxWMForNextYearFromPayslipDate(
                     vdtmDate, 
                     clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1), 
                     GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly, 
                     ref intTemp);
                  if (lblnReturn)
                  {
                     // Worked example: with intTemp returned as 2, the last week end date moves
                     // forward 7 * 2 = 14 days. If either lookup fails, the output keeps the input
                     // date and the method returns false.
                     rdtmPayPeriodEndDate = ldtCompanyWeek[0].dtmWeekEndDate.AddDays((double)(7 * intTemp));
                  }
               }
               break;
            case "2-weekly":
               // Same next-row-then-fallback pattern as the weekly case, but against the two-week
               // calendar table.
               lblnReturn = lclsCompanyTwoWeek.GetNextCompanyTwoWeekRowByDate(
                  intPKCompany, vdtmDate, 
                  ref ldtCompanyTwoWeek);
               if (lblnReturn)
               {
                  if (ldtCompanyTwoWeek.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyTwoWeek[0].dtmWeekEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  lblnReturn = lclsCompanyTwoWeek.GetLastCompanyTwoWeekRowByDate(
                     intPKCompany, 
                     vdtmDate, ref ldtCompanyTwoWeek);
                  // The tax-year lookup uses the two-week frequency, but the date step below is
                  // still 7 days per unit of intTemp. For example, an intTemp of 3 adds 21 days.
                  lblnReturn = lblnReturn && this.GetTaxWMForNextYearFromPayslipDate(
                     vdtmDate,
                     clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1), 
                     GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly, 
                     ref intTemp);
                  if (lblnReturn)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyTwoWeek[0].dtmWeekEndDate.AddDays((double)(7 * intTemp));
                  }
               }
               break;
            case "4-weekly":
               // Same next-row-then-fallback pattern against the four-week calendar table.
               lblnReturn = lclsCompanyFourWeek.GetNextCompanyFourWeekRowByDate(
                  intPKCompany, vdtmDate, 
                  ref ldtCompanyFourWeek);
               if (lblnReturn)
               {
                  if (ldtCompanyFourWeek.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyFourWeek[0].dtmWeekEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  lblnReturn = lclsCompanyFourWeek.GetLastCompanyFourWeekRowByDate(
                     intPKCompany, vdtmDate,
                     ref ldtCompanyFourWeek);
                  lblnReturn = lblnReturn && this.GetTaxWMForNextYearFromPayslipDate(
                     vdtmDate,
                     clsConstTaxYear.clsDates.dtmTaxYearStart.AddYears(1), 
                     GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly, 
                     ref intTemp);
                  if (lblnReturn)
                  {
                     // Worked example: an intTemp of 4 adds 7 * 4 = 28 days to the last four-week
                     // row's end date.
                     rdtmPayPeriodEndDate = ldtCompanyFourWeek[0].dtmWeekEndDate.AddDays((double)(7 * intTemp));
                  }
               }
               break;
            case "Monthly":
               // Monthly reads the next company month row. Unlike the weekly cases, the fallback
               // here uses no calendar row and no tax-year lookup.
               lblnReturn = lclsCompanyMonth.GetNextCompanyMonthRowByDate(
                  intPKCompany, vdtmDate, ref ldtCompanyMonth);
               if (lblnReturn)
               {
                  if (ldtCompanyMonth.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyMonth[0].dtmMonthEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  // Fallback date is the input plus one month, but the method still returns false,
                  // so callers get a usable date together with a failure flag. AddMonths clamps
                  // the day: the 31st moved into a 30-day month becomes the 30th.
                  rdtmPayPeriodEndDate = vdtmDate.AddMonths(1);
               }
               break;
            case "Quarterly":
               // Quarterly reads the same next month row as Monthly, so when a row exists the
               // result is the next month end. Only the fallback differs, adding 3 months and
               // returning false.
               lblnReturn = lclsCompanyMonth.GetNextCompanyMonthRowByDate(
                  intPKCompany, vdtmDate, ref ldtCompanyMonth);
               if (lblnReturn)
               {
                  if (ldtCompanyMonth.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyMonth[0].dtmMonthEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  rdtmPayPeriodEndDate = vdtmDate.AddMonths(3);
               }
               break;
            case "Half-Yearly":
               // Half-yearly also reads the next month row. Its fallback adds 6 months and returns
               // false.
               lblnReturn = lclsCompanyMonth.GetNextCompanyMonthRowByDate(
                  intPKCompany, vdtmDate, ref ldtCompanyMonth);
               if (lblnReturn)
               {
                  if (ldtCompanyMonth.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyMonth[0].dtmMonthEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  rdtmPayPeriodEndDate = vdtmDate.AddMonths(6);
               }
               break;
            case "Annual":
               // Annual also reads the next month row. Its fallback adds 12 months and returns
               // false.
               lblnReturn = lclsCompanyMonth.GetNextCompanyMonthRowByDate(
                  intPKCompany, vdtmDate, ref ldtCompanyMonth);
               if (lblnReturn)
               {
                  if (ldtCompanyMonth.Rows.Count > 0)
                  {
                     rdtmPayPeriodEndDate = ldtCompanyMonth[0].dtmMonthEndDate;
                  }
                  else
                  {
                     lblnReturn = false;
                  }
               }
               if (!lblnReturn)
               {
                  rdtmPayPeriodEndDate = vdtmDate.AddMonths(12);
               }
               break;
            // An unmatched frequency leaves the output at the input date and the return value at
            // true.
            default:
               break;
         }

         return lblnReturn;
      }
      #endregion

      #region Counting
      public bool GetCountOfPayRecordsClosedByCompany(
         int vintPKCompany,
         int vintStartPayPeriod,
         int vintEndPayPeriod,
         ref int rintCountPayRecords
         )
      {
         clsDALPay lclsDALPay = new clsDALPay();

         bool lblnReturn = false;

         try
         {
            // The count comes back through rintCountPayRecords. The result depends on the company
            // and on both period bounds being passed unchanged to the data layer.
            lblnReturn = lclsDALPay.SelectCountPayRecordsClosedByCompany(
                                 vintPKCompany,
                                 vintStartPayPeriod,
                                 vintEndPayPeriod,
                                 ref rintCountPayRecords);
         }
         catch (Exception e)
         {
            throw e;
         }

         return lblnReturn;
      }
      #endregion

      #region Calculations
      /// <summary>
      /// gets the SMP rates from the PAYE dll
      /// </summary>
      /// <param name="rdblSMPSERReclaim"></param>
      /// <param name="rdblSMPSERNIComp"></param>
      /// <param name="rdblSMPNoSERReclaim"></param>
      /// <param name="rdblSMPNoSERNIComp"></param>
      /// <returns></returns>
      public bool GetSMPRates(
         ref float rdblSMPSERReclaim,
         ref float rdblSMPSERNIComp,
         ref float rdblSMPNoSERReclaim,
         ref float rdblSMPNoSERNIComp)
      {
         bool lblnReturn = true;
         // The PAYEX object supplies the SMP rates. Its PIN and TaxYear must both be set before
         // SMPRATES() is called, or the four rate properties read below are not populated by that
         // call.
         QPAYE1718.PAYEX lclsPAYEX = new QPAYE1718.PAYEX();
         try
         {
            string PIN = "YOUR_PAYEX_PIN";
            lclsPAYEX.PIN = PIN;
            // Substring(0, 4) keeps the first four characters, so TaxYear is parsed as the short
            // 2017.
            lclsPAYEX.TaxYear = short.Parse("2017-2018".Substring(0, 4));
            lclsPAYEX.SMPRATES();

            // The PAYEX rate properties are cast to float before being returned. A value with more
            // precision than float holds is rounded here.
            rdblSMPSERReclaim = (float)lclsPAYEX.SMPSERReclaim;
            rdblSMPSERNIComp = (float)lclsPAYEX.SMPSERNIComp;
            rdblSMPNoSERReclaim = (float)lclsPAYEX.SMPNoSERReclaim;
            rdblSMPNoSERNIComp = (float)lclsPAYEX.SMPNoSERNIComp;
         }
         catch (Exception e)
         {
            // The exception is rethrown, so a caller never receives false from this method: it
            // either gets true or an exception.
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }

      public int GetNumberofWeeksPayMultiplier(int vintNumberOfWeeksPay, GalneRen.Payroll.Enums.PayFrequency venmPayFrequency)
      {

         int lintNumberofWeeksPayMultiplier = 1;

         try
         {
            // Integer division turns a count of weeks into a count of pay periods for the
            // frequency. Frequencies not listed keep the starting multiplier of 1 whatever count
            // is passed.
            switch (venmPayFrequency)
            {
               // 1-week
               case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly:
                  // Weekly returns the week count unchanged, for example 3 weeks gives 3.
                  lintNumberofWeeksPayMultiplier = vintNumberOfWeeksPay;
                  break;
               // 2-weeks
               case GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly:
                  // Worked example: 5 weeks on a two-week frequency gives 5 / 2 = 2, and 1 week
                  // gives 0, because the remainder is dropped.
                  lintNumberofWeeksPayMultiplier = (vintNumberOfWeeksPay / 2);
                  break;
               // 4-weeks
               case GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly:
                  // Worked example: 6 weeks on a four-week frequency gives 6 / 4 = 1, and 3 weeks
                  // gives 0.
                  lintNumberofWeeksPayMultiplier = (vintNumberOfWeeksPay / 4);
                  break;
            }
         }
         catch (Exception e)
         {
            throw e;
         }

         return lintNumberofWeeksPayMultiplier;
      }

      #endregion

      #region NI Record Methods
      public bool GetRowsByFKEmployeeAfterTaxPeriod(
         int vintFKEmployee,
         int vintFKLUPayFrequency,
         int vintTaxWM,
         ref dstPay.tblPayDataTable rdtPay)
      {
         bool lblnReturn = true;
         clsDALPay lclsDALPay = new clsDALPay();

         try
         {
            // The DAL fills rdtPay with the employee's pay rows for the given frequency after the
            // given tax period. The boolean is returned as the DAL gives it.
            lblnReturn = lclsDALPay.SelectPayByFKEmployeeAfterTaxPeriod(
                          vintFKEmployee,
                          vintFKLUPayFrequency,
                          vintTaxWM,
                          ref rdtPay);
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }
      #endregion

      #region Pay Methods
      #region Get Dates
      /// <summary>
      /// gets the latest Pay month Period by FK company
      /// </summary>
      /// <param name="vintFKCompany"></param>
      /// <param name="rintPayMonthPeriod"></param>
      /// <returns></returns>
      public bool GetLatestPayMonthPeriodByFKCompany(
         int vintFKCompany,
         ref int rintPayMonthPeriod)
      {
         bool lblnReturn = true;
         clsDALPay lclsDALPay = new clsDALPay();
         try
         {
            // The latest month period number for the company comes back in rintPayMonthPeriod. It
            // is the input GetLatestMonthlyEndDateByFKCompany needs.
            lblnReturn = lclsDALPay.SelectLatestPayMonthPeriodByFKCompany(
                                    vintFKCompany,
                                    ref rintPayMonthPeriod);
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }
      /// <summary>
      /// Use when after opening the payruns and to test for a normal
      /// or closed one
      /// </summary>
      /// <param name="vintFKCompany"></param>
      /// <param name="rdtmLatestEndDate"></param>
      /// <returns></returns>
      public bool GetLatestMonthlyEndDateByFKCompany(
            int vintFKCompany,
            ref DateTime rdtmLatestEndDate)
      {
         // Starts as false and is set to true only when both lookups succeed.
         bool lblnReturn = false;

         clsDALPay lclsDALPay = new clsDALPay();

         int lintLatestPayMonthPeriod = 0;
         DateTime dtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
         DateTime dtmMonthEndDateLast = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
         DateTime dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;

         try
         {
            // Two steps in order: find the latest month period number, then turn that number into
            // dates through the monthly calendar.
            if (this.GetLatestPayMonthPeriodByFKCompany(
               vintFKCompany,
               ref lintLatestPayMonthPeriod))
            {
               // Only the period end date reaches the caller, written straight into
               // rdtmLatestEndDate. The start, last month end and pay date outputs are discarded.
               if (this.GetStartAndEndOfPayPeriod(
                  vintFKCompany,
                  lintLatestPayMonthPeriod,
                  "Monthly",
                  ref dtmStartDate,
                  ref rdtmLatestEndDate,
                  ref dtmMonthEndDateLast,
                  ref dtmPayDate))
               {
                  lblnReturn = true;
               }
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }
      #endregion
      #region Pay and Reprocessing
      public bool GetPaySuperseededForEmployeeAndPayWM(
         int vintFKEmployee,
         int vintPayWM,
         int vintFKPayFrequency,
         ref dstPay.tblPayDataTable rdtPay)
      {
         bool lblnReturn = true;

         clsDALPay lclsDALPay = new clsDALPay();

         try
         {
            // The DAL takes the frequency before the pay period, the reverse of this method's own
            // parameter order. Callers must follow this method's signature, not the DAL's.
            lblnReturn = lclsDALPay.SelectPaySuperseededForEmployeeAndPayWM(
                           vintFKEmployee,
                           vintFKPayFrequency,
                           vintPayWM,
                           ref rdtPay);
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }
      #endregion
      #region Reprocess
      public bool UpdateFirstSuperceededRecordToChargable(
         int vintFKEmployee,
         int lngFKPayFrequency,
         int vintPayWM)
      {
         bool lblnReturn = true;
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();
         dstPay.tblPayRow ldrPay;
         List<clsBLLMessage> llstBLLMessages = new List<clsBLLMessage>();

         try
         {
            // This method takes the frequency before the pay period but passes them to
            // GetPaySuperseededForEmployeeAndPayWM in that method's order: employee, pay period,
            // frequency.
            if (GetPaySuperseededForEmployeeAndPayWM(
                     vintFKEmployee,
                     vintPayWM,
                     lngFKPayFrequency,
                     ref ldtPay))
            {
               if (ldtPay.Rows.Count > 0)
               {
                  // Only the first superseded row is changed, even when the lookup returns
                  // several. Any others keep their current reprocessing charge.
                  ldrPay = (dstPay.tblPayRow)(ldtPay.Rows[0]);
                  ldrPay.lngenmReprocessingCharge = (int)(
                      GalneRen.Payroll.Enums.enm_ReprocessingPayCharge.chargable);

                  // The row is saved through UpdateRow, and its success becomes the return value.
                  // Messages collected in llstBLLMessages are not passed back to the caller.
                  lblnReturn = UpdateRow(ldrPay, ref llstBLLMessages);
               }
               else
               {
                  lblnReturn = false;
               }
            }
            else
            {
               lblnReturn = false;
            }
         }
         catch (Exception e)
         {
            throw e;
         }

         return lblnReturn;
      }
      public bool IsPaySuperseededForEmployeeAndPayWM(
         int vintFKEmployee,
         int lngFKPayFrequency,
         int vintPayWM)
      {
         bool lblnReturn = true;
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();
         try
         {
            // True only when the lookup succeeds and returns at least one superseded row. A failed
            // lookup and an empty result both give false.
            if (GetPaySuperseededForEmployeeAndPayWM(
                     vintFKEmployee,
                     vintPayWM,
                     lngFKPayFrequency,
                     ref ldtPay))
            {
               if (ldtPay.Rows.Count > 0)
               {
                  lblnReturn = true;
               }
               else
               {
                  lblnReturn = false;
               }
            }
            else
            {
               lblnReturn = false;
            }
         }
         catch (Exception e)
         {
            throw e;
         }

         return lblnReturn;
      }
      #endregion
      public bool GetLatestPayslipDateByFKCompanyByenmPayFrequency(
         int vintFKCompany,
         GalneRen.Payroll.Enums.PayFrequency venmPayFrequency,
         ref DateTime rdtmLatestPayDate)
      {
         bool lblnReturn = true;

         clsDALPay lclsDALPay = new clsDALPay();

         try
         {
            // The latest payslip date for one frequency comes back through rdtmLatestPayDate.
            // GetLatestPayPeriodEndDateByFKCompany calls this once per frequency.
            lblnReturn = lclsDALPay.SelectLatestPayslipDateByFKCompanyByenmPayFrequency(
                  vintFKCompany, venmPayFrequency, ref rdtmLatestPayDate);
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }

      public bool GetLatestPayPeriodEndDateByFKCompany(
         int vintFKCompany,
         ref DateTime rdtmLatestPayPeriodEndDate)
      {
         bool lblnReturn = false;
         DateTime dtmLatestPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
         DateTime dtmPayPeriodEndDateReport = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
         DateTime dtmPayPeriodEndDateTemp = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;

         clsDALPay lclsDALPay = new clsDALPay();

         clsCompanyWeek lclsCompanyWeek = new clsCompanyWeek();
         clsCompanyTwoWeek lclsCompanyTwoWeek = new clsCompanyTwoWeek();
         clsCompanyFourWeek lclsCompanyFourWeek = new clsCompanyFourWeek();
         clsCompanyMonth lclsCompanyMonth = new clsCompanyMonth();

         try
         {
            // Scans every value of the PayFrequency enum. Each frequency with a latest payslip
            // date is mapped to the end of the period containing that date, and the latest end
            // date across all frequencies is kept.
            foreach (GalneRen.Payroll.Enums.PayFrequency lenmPayFrequency in System.Enum.GetValues(typeof(GalneRen.Payroll.Enums.PayFrequency)))
            {
               // PayFrequencyNone is skipped, so no payslip lookup is made for it.
               if (lenmPayFrequency != GalneRen.Payroll.Enums.PayFrequency.PayFrequencyNone)
               {
                  if (this.GetLatestPayslipDateByFKCompanyByenmPayFrequency(vintFKCompany, lenmPayFrequency, ref dtmLatestPayDate))
                  {
                     switch (lenmPayFrequency)
                     {
                        // Weekly
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly:
                           // Maps the latest weekly payslip date to the end date of the company
                           // week that contains it.
                           if (lclsCompanyWeek.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany, dtmLatestPayDate, ref dtmPayPeriodEndDateTemp))
                           {
                              // Only the date parts are compared. A candidate on the same day as
                              // the current best does not replace it, so the first frequency to
                              // reach a given day keeps it.
                              if (dtmPayPeriodEndDateTemp.Date > dtmPayPeriodEndDateReport.Date)
                              {
                                 dtmPayPeriodEndDateReport = dtmPayPeriodEndDateTemp;
                              }
                           }
                           break;
                        // 2-Weekly
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly:
                           if (lclsCompanyTwoWeek.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany, dtmLatestPayDate, ref dtmPayPeriodEndDateTemp))
                           {
                              if (dtmPayPeriodEndDateTemp.Date > dtmPayPeriodEndDateReport.Date)
                              {
                                 dtmPayPeriodEndDateReport = dtmPayPeriodEndDateTemp;
                              }
                           }
                           break;
                        // 4-Weekly
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly:
                           if (lclsCompanyFourWeek.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany, dtmLatestPayDate, ref dtmPayPeriodEndDateTemp))
                           {
                              if (dtmPayPeriodEndDateTemp.Date > dtmPayPeriodEndDateReport.Date)
                              {
                                 dtmPayPeriodEndDateReport = dtmPayPeriodEndDateTemp;
                              }
                           }
                           break;
                        // Monthly
                        // Quarterly
                        // Half-Yearly
                        // Annual
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly:
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyQuarterly:
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyHalfYearly:
                        case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyAnnually:
                           // The month-based frequencies (monthly, quarterly, half-yearly and
                           // annual) all read their period end from the company month calendar.
                           if (lclsCompanyMonth.GetPayPeriodEndDateFromDateWithinPeriod(vintFKCompany, dtmLatestPayDate, ref dtmPayPeriodEndDateTemp))
                           {
                              if (dtmPayPeriodEndDateTemp.Date > dtmPayPeriodEndDateReport.Date)
                              {
                                 dtmPayPeriodEndDateReport = dtmPayPeriodEndDateTemp;
                              }
                           }
                           break;
                     }
                  }
               }
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }
         finally
         {
            // The finally block runs on success and before an exception propagates, so the ref
            // output is set in both cases. A result no later than the default date means nothing
            // was found: the output becomes the default and the method returns false.
            if (dtmPayPeriodEndDateReport > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE)
            {
               lblnReturn = true;
               rdtmLatestPayPeriodEndDate = dtmPayPeriodEndDateReport;
            }
            else
            {
               rdtmLatestPayPeriodEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
            }
         }

         return lblnReturn;
      }

      public bool GetLatestPayRecordByFKEmployee(
         int vintFK,
         ref dstPay.tblPayRow rdrPay)
      {
         bool lblnReturn = true;
         clsDALPay lclsDALPay = new clsDALPay();
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();

         try
         {
            // The returned boolean is the DAL result alone. It can be true with no rows, in which
            // case rdrPay keeps whatever the caller passed in.
            lblnReturn = lclsDALPay.SelectByFKEmployeeNotSuperseded(vintFK, ref ldtPay);
            if (ldtPay.Count > 0)
            {
               // The last row in the order the DAL returns is taken as the latest non-superseded
               // pay record.
               rdrPay = (dstPay.tblPayRow)(ldtPay.Rows[ldtPay.Rows.Count - 1]);
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }

      public bool GetLatestClosedPayRecordByFKEmployee(
         int vintFK,
         ref dstPay.tblPayRow rdrPay)
      {
         bool lblnReturn = true;
         clsDALPay lclsDALPay = new clsDALPay();
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();
         int lintLoopCount = 0;

         try
         {
            // If SelectByFKEmployee fails or returns no rows, rdrPay is left as passed in, yet the
            // method still returns true.
            if (lclsDALPay.SelectByFKEmployee(vintFK, ref ldtPay))
            {
               {
                  lintLoopCount = ldtPay.Rows.Count;
                  if (lintLoopCount > 0)
                  {
                     while (true)
                     {
                        // The decrement comes first and the loop stops below index 0, so row 0 is
                        // also read.
                        lintLoopCount--;
                        if (lintLoopCount < 0)
                        {
                           break;
                        }
                        else
                        {
                           // rdrPay is assigned on every row visited. If no row has status 3, it
                           // ends up as row 0, not as a status-3 row, and the method still returns
                           // true.
                           rdrPay = (dstPay.tblPayRow)(ldtPay.Rows[lintLoopCount]);
                        }
                        // Worked example: row statuses [3, 1, 1] are visited from index 2 down,
                        // and row 0 is returned. With [1, 3, 1] the walk stops at index 1.
                        if (ldtPay[lintLoopCount].lngPayStatus == 3)
                        {
                           break;
                        }
                     }
                  }
               }
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            lblnReturn = false;
            throw e;
         }
         catch (Exception e)
         {
            lblnReturn = false;
            throw e;
         }

         return lblnReturn;
      }

      public static double GetLatestPensionablePayFromPayByEmployee(
         int intFKEmployee)
      {
         double ldblReturn = 0.00;
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();
         // A detached row from a new table gives the ref parameter a value before the lookup. It
         // stays in place when no pay record is found.
         dstPay.tblPayRow ldrPay = (dstPay.tblPayRow)(ldtPay.NewRow());
         
         // Being static, this method creates its own clsPay to call the instance lookup.
         clsPay lclsPay = new clsPay();
         try
         {
            if (lclsPay.GetLatestPayRecordByFKEmployee(intFKEmployee, ref ldrPay))
            {
               // A null qualifying-earnings column counts as zero pay, and so does a failed
               // lookup.
               if (ldrPay.IsNull("dblQualifyingEarnings"))
               {
                  ldblReturn = 0.00;
               }
               else
               {
                  ldblReturn = ldrPay.dblQualifyingEarnings;
               }
            }
            else
            {
               ldblReturn = 0.00;
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            throw e;
         }
         catch (Exception e)
         {
            throw e;
         }
         return ldblReturn;
      }
      public static DateTime GetPayslipDateByPKPay(int vintPKPay)
      {
         clsDALPay lclsDALPay = new clsDALPay();
         dstPay.tblPayDataTable ldtPay = new dstPay.tblPayDataTable();
         // Starts at the tax-year start date and is returned unchanged when the pay row cannot be
         // read or is not found.
         DateTime dtmReturn = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart;

         try
         {
            if (lclsDALPay.SelectRow(vintPKPay, ref ldtPay))
            {
               if (ldtPay.Rows.Count > 0)
               {
                  // The payslip date comes from the first row returned for the primary key.
                  dtmReturn = ldtPay[0].dtmPayDate;
               }
            }
         }
         catch (System.Data.SqlClient.SqlException e)
         {
            throw e;
         }
         catch (Exception e)
         {
            throw e;
         }

         return dtmReturn;
      }

      public static DateTime GetPayPeriodEndDateForCompanyByPayWM(
         int lngTaxWM,
         int lngenmPayFrequency,
         int lngFKCompany)
      {
         // new DateTime() is DateTime.MinValue. That is the result when no branch matches or the
         // calendar lookup fails.
         DateTime dtmReturn = new DateTime();
         clsCompanyMonth lclsCompanyMonth = new clsCompanyMonth();
         clsCompanyWeek lclsCompanyWeek = new clsCompanyWeek();
         clsCompanyTwoWeek lclsCompanyTwoWeek = new clsCompanyTwoWeek();
         clsCompanyFourWeek lclsCompanyFourWeek = new clsCompanyFourWeek();

         dstCompanyMonth.tblCompanyMonthDataTable ldtCompanyMonth = new dstCompanyMonth.tblCompanyMonthDataTable();
         dstCompanyMonth.tblCompanyMonthRow ldrCompanyMonth;

         dstCompanyWeek.tblCompanyWeekDataTable ldtCompanyWeek = new dstCompanyWeek.tblCompanyWeekDataTable();
         dstCompanyWeek.tblCompanyWeekRow ldrCompanyWeek;

         dstCompanyTwoWeek.tblCompanyTwoWeekDataTable ldtCompanyTwoWeek = new dstCompanyTwoWeek.tblCompanyTwoWeekDataTable();
         dstCompanyTwoWeek.tblCompanyTwoWeekRow ldrCompanyTwoWeek;

         dstCompanyFourWeek.tblCompanyFourWeekDataTable ldtCompanyFourWeek = new dstCompanyFourWeek.tblCompanyFourWeekDataTable();
         // returns end date

         if (lngenmPayFrequency == 1 ||
             lngenmPayFrequency == 5 ||
             lngenmPayFrequency == 6 ||
             lngenmPayFrequency == 7)
         {
            // Codes 1, 5, 6 and 7 all read the company month row numbered lngTaxWM and return its
            // month end date.
            if (lclsCompanyMonth.GetCompanyMonthByCompanyMonthNumber(
                    ref ldtCompanyMonth, lngFKCompany, lngTaxWM))
            {
               ldrCompanyMonth = (dstCompanyMonth.tblCompanyMonthRow)(ldtCompanyMonth.Rows[0]);

               dtmReturn = ldrCompanyMonth.dtmMonthEndDate;
            }
         }
         else if (lngenmPayFrequency == 2)
         {
            // Code 2 reads the company week row numbered lngTaxWM.
            if (lclsCompanyWeek.GetCompanyWeekByCompanyWeekNumber(
                    ref ldtCompanyWeek, lngFKCompany, lngTaxWM))
            {
               ldrCompanyWeek = (dstCompanyWeek.tblCompanyWeekRow)(ldtCompanyWeek.Rows[0]);
               
               dtmReturn = ldrCompanyWeek.dtmWeekEndDate;
            }
         }
         else if (lngenmPayFrequency == 3)
         {
            // Code 3 reads the company two-week row numbered lngTaxWM.
            if (lclsCompanyTwoWeek.GetCompanyTwoWeekByCompanyWeekNumber(
                    ref ldtCompanyTwoWeek, lngFKCompany, lngTaxWM))
            {
               ldrCompanyTwoWeek = (dstCompanyTwoWeek.tblCompanyTwoWeekRow)(ldtCompanyTwoWeek.Rows[0]);
               
               dtmReturn = ldrCompanyTwoWeek.dtmWeekEndDate;
            }
         }
         else if (lngenmPayFrequency == 4)
         {
            // Code 4 reads the company four-week row numbered lngTaxWM.
            if (lclsCompanyFourWeek.GetCompanyFourWeekByCompanyWeekNumber(
                    ref ldtCompanyFourWeek, lngFKCompany, lngTaxWM))
            {
               DORVAVO.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekRow ldrCompanyFourWeek = (DORVAVO.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekRow)(ldtCompanyFourWeek.Rows[0]);
               
               dtmReturn = ldrCompanyFourWeek.dtmWeekEndDate;
            }
         }

         // Callers must check for DateTime.MinValue, because this method has no success flag of
         // its own.
         return dtmReturn;
      }
      #endregion
   }
}
