using System;
using System.Collections.Generic;
using System.Linq;
using GalneRen.Generic.Constants;
using GalneRen.Payroll;
using GalneRen.Payroll.Calendar;
using GalneRen.Payroll.Calendar.Constants;
using EnumConv = GalneRen.Payroll.Calendar.EnumConversion;
using PayEnum = GalneRen.Payroll.Enums;
using PayTaxYear = GalneRen.Payroll.clsConstTaxYear;

namespace GalneRen.Generic
{
    /// <summary>
    /// Mixes static and instance helpers. The class holds no fields, so a new instance per call, as
    /// in GetMonthStartDateFromMonthEndDate, behaves the same as a shared one.
    /// </summary>
    public class clsDate
    {

        public static DateTime CurrentDateTimeGMT()
        {
            // "GMT Standard Time" is the Windows UK zone, so the result follows British Summer
            // Time in summer. It throws if the zone is not installed.
            TimeZoneInfo UKTimeZone = TimeZoneInfo.FindSystemTimeZoneById("GMT Standard Time");
            DateTime UTCTime = DateTime.UtcNow;
            DateTime GMTTime = TimeZoneInfo.ConvertTimeFromUtc(UTCTime, UKTimeZone);
            return GMTTime;
        }

        public static DateTime ConvertDateTimeGMTFromUTC(DateTime dtmUTCTime)
        {
            TimeZoneInfo UKTimeZone = TimeZoneInfo.FindSystemTimeZoneById("GMT Standard Time");
            // ConvertTimeFromUtc throws if the input's Kind is Local.
            DateTime GMTTime = TimeZoneInfo.ConvertTimeFromUtc(dtmUTCTime, UKTimeZone);
            return GMTTime;
        }

        public static DateTime GetPayPeriodStartDate(DateTime dtmPayPeriodEndDate, PayEnum.PayFrequency enmPayFrequency)
        {
            // Any date on or before the default sentinel counts as missing.
            if (dtmPayPeriodEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE)
                throw new ArgumentNullException("Last payslip date is null.");

            if (enmPayFrequency == PayEnum.PayFrequency.PayFrequencyNone)
                throw new ArgumentNullException("Pay frequency not provided.");

            DateTime dtmPayPeriodStartDate;

            dtmPayPeriodStartDate = new DateTime();

            switch (enmPayFrequency)
            {
                case PayEnum.PayFrequency.PayFrequencyMonthly:
                    // AddMonths clamps the day. For example, an end of 15 May gives 16 Apr, and an
                    // end of 31 Mar gives 1 Mar.
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddMonths(-1).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequencyWeekly:
                    // For example, an end of 12 Apr gives a start of 6 Apr, so the period is 7
                    // days including both ends.
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddDays(-7).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequency2Weekly:
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddDays(-14).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequency4Weekly:
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddDays(-28).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequencyQuarterly:
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddMonths(-3).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequencyHalfYearly:
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddMonths(-6).AddDays(1);
                    break;
                case PayEnum.PayFrequency.PayFrequencyAnnually:
                    dtmPayPeriodStartDate = dtmPayPeriodEndDate.AddMonths(-12).AddDays(1);
                    break;
                default:
                    break;
            }

            return dtmPayPeriodStartDate;
        }

        public static DateTime GetNextPayslipDate(DateTime dtmLastPayslipDate, PayEnum.PayFrequency enmPayFrequency)
        {
            if (dtmLastPayslipDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING)
                throw new ArgumentNullException("Last payslip date is null.");

            if (enmPayFrequency == PayEnum.PayFrequency.PayFrequencyNone)
                throw new ArgumentNullException("Pay frequency not provided.");

            DateTime dtmNextPayDate;

            dtmNextPayDate = new DateTime();

            switch (enmPayFrequency)
            {
                case PayEnum.PayFrequency.PayFrequencyMonthly:
                    // AddMonths clamps, so 31 Jan gives 28 Feb (29 in a leap year). Later calls
                    // from 28 Feb then stay on the 28th.
                    dtmNextPayDate = dtmLastPayslipDate.AddMonths(1);
                    break;
                case PayEnum.PayFrequency.PayFrequencyWeekly:
                    dtmNextPayDate = dtmLastPayslipDate.AddDays(7);
                    break;
                case PayEnum.PayFrequency.PayFrequency2Weekly:
                    dtmNextPayDate = dtmLastPayslipDate.AddDays(14);
                    break;
                case PayEnum.PayFrequency.PayFrequency4Weekly:
                    dtmNextPayDate = dtmLastPayslipDate.AddDays(28);
                    break;
                case PayEnum.PayFrequency.PayFrequencyQuarterly:
                    dtmNextPayDate = dtmLastPayslipDate.AddMonths(3);
                    break;
                case PayEnum.PayFrequency.PayFrequencyHalfYearly:
                    dtmNextPayDate = dtmLastPayslipDate.AddMonths(6);
                    break;
                case PayEnum.PayFrequency.PayFrequencyAnnually:
                    dtmNextPayDate = dtmLastPayslipDate.AddMonths(12);
                    break;
                default:
                    break;
            }

            return dtmNextPayDate;
        }

        public static string GetMonthAbbreviationFromTaxMonthNumber(int intTaxMonthNumber)
        {
            if (intTaxMonthNumber == 0)
                throw new ArgumentNullException("Tax month number is null.");

            if (intTaxMonthNumber > 12)
                throw new ArgumentOutOfRangeException("Tax month number is greater than 12.");

            // Tax month 1 is April and 12 is March. Negative numbers pass the checks above and
            // return an empty string.
            switch (intTaxMonthNumber)
            {
                case 1:
                    return "Apr";
                case 2:
                    return "May";
                case 3:
                    return "Jun";
                case 4:
                    return "Jul";
                case 5:
                    return "Aug";
                case 6:
                    return "Sep";
                case 7:
                    return "Oct";
                case 8:
                    return "Nov";
                case 9:
                    return "Dec";
                case 10:
                    return "Jan";
                case 11:
                    return "Feb";
                case 12:
                    return "Mar";
                default:
                    return "";
            }

        }
        /// <summary>
        /// The definition of AddMonthsAndSubtractDaysm will add the relative months and then subtract the
        /// days that we pass in method when the function is called.
        /// ***WARNING***
        /// This should only be used in cases where it is necessary to 'go beyond' a particular date then come back
        /// to the desired date from that 'extended' date (hence why we're subtracting days)
        /// </summary>
        /// <param name="vdtmSeed"></param>
        /// <param name="vintMonthsToAdd"></param>
        /// <param name="vintDaysToSubtract"></param>
        /// <returns></returns>
        public DateTime AddMonthsAndSubtractDays(DateTime vdtmSeed, int vintMonthsToAdd, int vintDaysToSubtract)
        {
            // AddMonths clamps to the month's last day. For example, 31 Jan + 1 month = 28 Feb (29
            // in a leap year), and subtracting 1 day gives 27 Feb. The time part is dropped.
            DateTime dtmTemp = vdtmSeed.AddMonths(vintMonthsToAdd); 
            dtmTemp = dtmTemp.AddDays(-1 * vintDaysToSubtract);     
            return dtmTemp.Date;                                    
        }

        /// <summary>
        /// This will return the date passed to it but with the date
        /// as the first day of the month for the date that has been
        /// passed in (this is for when we've been given a date and we
        /// need to find the 1st (starting) day of the month containing the
        /// specific date.
        /// </summary>
        /// <param name="vstrDateInMonth"></param>
        /// <returns></returns>
        public DateTime GetDateOfFirstDayOfThemonth(DateTime dtmDateInMonth)
        {
            // Hour, minute and second are kept. Milliseconds are dropped, and Kind becomes
            // Unspecified.
            return new DateTime(dtmDateInMonth.Year, dtmDateInMonth.Month, 1, dtmDateInMonth.Hour, dtmDateInMonth.Minute, dtmDateInMonth.Second);
        }

        /// <summary>
        /// Gets the date of last day given date    
        /// </summary>
        /// <param name="vstrDateInMonth">The given date</param>
        /// <returns>The last day of the month in the given date</returns>
        public DateTime GetDateOfLastDayOfTheMonth(DateTime dtmDateInMonth)
        {
            return new DateTime(dtmDateInMonth.Year, dtmDateInMonth.Month, DateTime.DaysInMonth(dtmDateInMonth.Year, dtmDateInMonth.Month), dtmDateInMonth.Hour, dtmDateInMonth.Minute, dtmDateInMonth.Second);
        }

        /// <summary>
        /// This will return the date passed to it but with the day of the
        /// given date number send by the user
        /// </summary>
        /// <param name="vdtmDateInMonth"></param>
        /// <param name="vintSpecifiedDayNumber">day of the given date</param>
        /// <returns></returns>
        public DateTime GetDateOfSpecifiedDayInMonth(DateTime dtmDateInMonth, int intSpecifiedDayNumber)
        {
            // Make sure the specified day number does not exceed the end of the month that has been passed
            // Therefore if the number of the day of the month is greater than the number of days in the month
            // passed in then just return the very last day of that month.
            int intCalculatedDayNumber = 0;

            // For example, day 31 in April gives 30 April. A day below 1 throws from the DateTime
            // constructor.
            if (intSpecifiedDayNumber > DateTime.DaysInMonth(dtmDateInMonth.Year, dtmDateInMonth.Month))
            {
                intCalculatedDayNumber = DateTime.DaysInMonth(dtmDateInMonth.Year, dtmDateInMonth.Month);
            }
            else
            {
                intCalculatedDayNumber = intSpecifiedDayNumber;
            }

            return new DateTime(dtmDateInMonth.Year, dtmDateInMonth.Month, intCalculatedDayNumber, dtmDateInMonth.Hour, dtmDateInMonth.Minute, dtmDateInMonth.Second);
        }
        /// <summary>
        /// This will return the date of the same day of the week in the same week of the following month
        /// </summary>
        /// <param name="dtmDateThisMonth"></param>
        /// <returns></returns>
        public DateTime GetDateOfSpecifiedWeekAndDayInTheWeekForNextMonth(DateTime dtmDateThisMonth)
        {
            DateTime dtmDateOfDayInWeekNextMonth;

            dtmDateOfDayInWeekNextMonth = new DateTime();

            // Only Year and Month of this date are used. AddMonths clamps 31 Jan to the end of
            // February, so the month is always the following one.
            DateTime dtmDateNextMonth = dtmDateThisMonth.AddMonths(1);

            // The week is taken from the day number in the month. For example, Tue 17th gives
            // ceil(17/7) = 3, so the result is the third Tuesday of the next month.
            Payroll.Calendar.Enums.DayOfWeek enmDayOfWeek = GetDayOfWeekEnumFromDate(dtmDateThisMonth);

            Payroll.Calendar.Enums.WeekInMonth enmWeekInMonth = GetWeekOfMonthEnumFromDate(dtmDateThisMonth);

            // Days 29 to 31 map to Last. These take the last occurrence of the weekday in the next
            // month, because a fifth occurrence may not exist there.
            if (enmWeekInMonth == Payroll.Calendar.Enums.WeekInMonth.Last)
            {
                dtmDateOfDayInWeekNextMonth = GetDateOfLastOccurenceOfDayInMonth(dtmDateNextMonth.Year, dtmDateNextMonth.Month, enmDayOfWeek);
            }
            else
            {
                dtmDateOfDayInWeekNextMonth = GetDateOfFirstOccurenceOfDayInMonth(dtmDateNextMonth.Year, dtmDateNextMonth.Month, enmDayOfWeek);
                dtmDateOfDayInWeekNextMonth = GetDateOfDayInSpecifiedWeekOfMonth(dtmDateOfDayInWeekNextMonth, enmWeekInMonth);
            }

            return dtmDateOfDayInWeekNextMonth;
        }
        /// <summary>
        /// This will return the date of a specified day of the week in a specified week of the given month
        /// </summary>
        /// <param name="vintWeekInMonth"></param>
        /// <param name="vstrDayOfWeek"></param>
        /// <returns></returns>
        public DateTime GetDateOfSpecifiedWeekAndDayInTheWeekOfThatMonth(Payroll.Calendar.Enums.WeekInMonth enmWeekInMonth, Payroll.Calendar.Enums.DayOfWeek enmDayOfWeek, DateTime dtmDateInMonth)
        {
            DateTime dtmDateOfDayInWeek;

            dtmDateOfDayInWeek = new DateTime();

            // ****** This is for the last part of the month
            if (enmWeekInMonth == Payroll.Calendar.Enums.WeekInMonth.Last)
            {
                dtmDateOfDayInWeek = GetDateOfLastOccurenceOfDayInMonth(dtmDateInMonth.Year, dtmDateInMonth.Month, enmDayOfWeek);
            }
            else
            {
                // ***** This is for first to fourth parts of the month
                dtmDateOfDayInWeek = GetDateOfFirstOccurenceOfDayInMonth(dtmDateInMonth.Year, dtmDateInMonth.Month, enmDayOfWeek);
                dtmDateOfDayInWeek = GetDateOfDayInSpecifiedWeekOfMonth(dtmDateOfDayInWeek, enmWeekInMonth);
            }

            return dtmDateOfDayInWeek;
        }
        /// <summary>
        /// Returns the specific enum representing the day of the week in the given date
        /// </summary>
        /// <param name="dtmDateInMonth"></param>
        /// <returns>specific enum representing the day of the week in the given date</returns>
        private Payroll.Calendar.Enums.DayOfWeek GetDayOfWeekEnumFromDate(DateTime dtmDateInMonth)
        {
            Payroll.Calendar.Enums.DayOfWeek enmDayOfWeek = 0;

            // The enum's ToString gives the member name regardless of culture, so these English
            // names always match.
            switch (dtmDateInMonth.DayOfWeek.ToString())
            {
                case "Sunday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Sunday;
                    break;
                case "Monday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Monday;
                    break;
                case "Tuesday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Tuesday;
                    break;
                case "Wednesday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Wednesday;
                    break;
                case "Thursday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Thursday;
                    break;
                case "Friday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Friday;
                    break;
                case "Saturday":
                    enmDayOfWeek = Payroll.Calendar.Enums.DayOfWeek.Saturday;
                    break;
                default:
                    break;
            }
            return enmDayOfWeek;
        }
        /// <summary>
        /// This procuedure will return the specific enum of the week number of the date passed to it.
        /// </summary>
        /// <param name="vdtmDateInMonth"></param>
        /// <returns></returns>
        private Payroll.Calendar.Enums.WeekInMonth GetWeekOfMonthEnumFromDate(DateTime dtmDateInMonth)
        {
            Payroll.Calendar.Enums.WeekInMonth enmWeekInMonth = 0;

            // Days 1-7 give 1, 8-14 give 2, 22-28 give 4, and 29-31 give 5. Day is always 1 to 31,
            // so the default branch is never reached.
            switch ((int)Math.Ceiling(Convert.ToDouble(dtmDateInMonth.Day) / 7))
            {
                case 1:
                    enmWeekInMonth = Payroll.Calendar.Enums.WeekInMonth.First;
                    break;
                case 2:
                    enmWeekInMonth = Payroll.Calendar.Enums.WeekInMonth.Second;
                    break;
                case 3:
                    enmWeekInMonth = Payroll.Calendar.Enums.WeekInMonth.Third;
                    break;
                case 4:
                    enmWeekInMonth = Payroll.Calendar.Enums.WeekInMonth.Fourth;
                    break;
                case 5:
                    enmWeekInMonth = Payroll.Calendar.Enums.WeekInMonth.Last;
                    break;
                default:
                    break;
            }

            return enmWeekInMonth;
        }
        /// <summary>
        /// Returns the date of the first occurance of a given day of a given week in a given month and year
        /// </summary>
        /// <param name="intYear"></param>
        /// <param name="intMonth"></param>
        /// <param name="enmDayOfWeek"></param>
        /// <returns>date of the first occurance of a given day of a given week in a given month and year</returns>
        private DateTime GetDateOfFirstOccurenceOfDayInMonth(int intYear, int intMonth, Payroll.Calendar.Enums.DayOfWeek enmDayOfWeek)
        {
            DateTime dtmDateOfFirstOccurenceInMonth = new DateTime(intYear, intMonth, 1);
            EnumConv.clsEnumConversion clsEnumConversion = new EnumConv.clsEnumConversion();
            string strDayOfWeekText = "";

            // The loop relies on this returning the same English name that
            // System.DayOfWeek.ToString produces. When it does, the loop runs at most 6 times.
            clsEnumConversion.GetDayOfTheWeekStringFromEnum(enmDayOfWeek, ref strDayOfWeekText);

            while (dtmDateOfFirstOccurenceInMonth.DayOfWeek.ToString() != strDayOfWeekText)
                dtmDateOfFirstOccurenceInMonth = dtmDateOfFirstOccurenceInMonth.AddDays(1);

            return dtmDateOfFirstOccurenceInMonth;
        }
        /// <summary>
        /// This function will return the date of the last occurance of a specified day of a specified month and year
        /// </summary>
        /// <param name="intYear"></param>
        /// <param name="intMonth"></param>
        /// <param name="enmDayOfWeek"></param>
        /// <returns></returns>
        private DateTime GetDateOfLastOccurenceOfDayInMonth(int intYear, int intMonth, Payroll.Calendar.Enums.DayOfWeek enmDayOfWeek)
        {
            DateTime dtmDateOfLastOccurenceInMonth = new DateTime(intYear, intMonth, DateTime.DaysInMonth(intYear, intMonth));
            EnumConv.clsEnumConversion clsEnumConversion = new EnumConv.clsEnumConversion();
            string strDayOfWeekText = "";

            // The same rule applies as for the first occurrence. The walk goes back from the
            // month's last day at most 6 days.
            clsEnumConversion.GetDayOfTheWeekStringFromEnum(enmDayOfWeek, ref strDayOfWeekText);

            while (dtmDateOfLastOccurenceInMonth.DayOfWeek.ToString() != strDayOfWeekText)
                dtmDateOfLastOccurenceInMonth = dtmDateOfLastOccurenceInMonth.AddDays(-1);

            return dtmDateOfLastOccurenceInMonth;
        }
        /// <summary>
        /// This procedure will return the date of a specified week in a month.  This is a helper
        /// procedure that is required in other functions.
        /// </summary>
        /// <param name="vdtmDateInMonth"></param>
        /// <param name="vstrWeekInMonth"></param>
        /// <returns></returns>
        private DateTime GetDateOfDayInSpecifiedWeekOfMonth(DateTime dtmDateInMonth, Payroll.Calendar.Enums.WeekInMonth enmWeekInMonth)
        {
            DateTime dtmCalculatedDateInWeekOfMonth = dtmDateInMonth;

            // The input must be the first occurrence, which falls on day 1 to 7. Adding 21 days
            // then stays within day 28, so the fourth occurrence is always in the same month. Last
            // is not handled here and returns the input unchanged. Callers deal with it
            // separately.
            switch (enmWeekInMonth)
            {
                case Payroll.Calendar.Enums.WeekInMonth.First:
                    break;
                case Payroll.Calendar.Enums.WeekInMonth.Second:
                    dtmCalculatedDateInWeekOfMonth = dtmDateInMonth.AddDays(7);
                    break;
                case Payroll.Calendar.Enums.WeekInMonth.Third:
                    dtmCalculatedDateInWeekOfMonth = dtmDateInMonth.AddDays(14);
                    break;
                case Payroll.Calendar.Enums.WeekInMonth.Fourth:
                    dtmCalculatedDateInWeekOfMonth = dtmDateInMonth.AddDays(21);
                    break;
                default:
                    break;
            }

            return dtmCalculatedDateInWeekOfMonth;
        }
        /// <summary>    
        /// Checks if the given date is a working day.    
        /// </summary>    
        /// <param name="dt">The given date</param>    
        /// <returns>Boolean</returns>    
        public bool DateFallsOnWorkingDay(DateTime dtmDate)
        {
            bool blnDateFallsOnWorkingDay = true;
            // Drop the time part of the date.
            dtmDate = dtmDate.Date;

            // Trap Saturdays and Sundays as every year they are not considered as working days.
            if (dtmDate.DayOfWeek.ToString() == "Saturday")
            {
                blnDateFallsOnWorkingDay = false;
            }
            else if (dtmDate.DayOfWeek.ToString() == "Sunday")
            {
                blnDateFallsOnWorkingDay = false;
            }
            else
            {
                // Trap bank holidays
                // New Years Day
                if (dtmDate == BankHoliday.dtmNEW_YEARS_DAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmGOOD_FRIDAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmEASTER_MONDAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmEARLY_MAY_BANK_HOLIDAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmSPRING_BANK_HOLIDAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmSUMMER_BANK_HOLIDAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmCHRISTMAS_DAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmBOXING_DAY)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmNEW_YEARS_DAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmGOOD_FRIDAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmEASTER_MONDAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmEARLY_MAY_BANK_HOLIDAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmSPRING_BANK_HOLIDAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmSUMMER_BANK_HOLIDAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmCHRISTMAS_DAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
                else if (dtmDate == BankHoliday.dtmBOXING_DAY_NEXT_YEAR)
                {
                    blnDateFallsOnWorkingDay = false;
                }
            }

            return blnDateFallsOnWorkingDay;
        }
        /// <summary>
        /// This function returns the first working day on or before a specified date
        /// </summary>
        /// <param name="vdtmDate"></param>
        /// <returns></returns>
        public DateTime GetFirstWorkingDayBeforeDate(DateTime vdtmDate)
        {
            // If the input is already a working day, it is returned as is. The time part is kept.
            while (!DateFallsOnWorkingDay(vdtmDate))
            {
                vdtmDate = vdtmDate.AddDays(-1);
            }

            return vdtmDate;
        }
        /// <summary>
        /// This function returns the first working day on or after a specified date
        /// </summary>
        /// <param name="vdtmDate"></param>
        /// <returns></returns>
        public DateTime GetFirstWorkingDayAfterDate(DateTime vdtmDate)
        {
            // If the input is already a working day, it is returned as is. The time part is kept.
            while (!DateFallsOnWorkingDay(vdtmDate))
            {
                vdtmDate = vdtmDate.AddDays(1);
            }

            return vdtmDate;
        }
        /// <summary>
        /// This procedure returns the correct date of an x number
        /// of working days after a specified date
        /// </summary>
        /// <param name="vdtmDate"></param>
        /// <param name="vintWorkingDays"></param>
        /// <returns></returns>
        public DateTime GetNthWorkingDayAfterDate(DateTime vdtmDate, int vintNumberOfWorkingDays)
        {
            int intWorkingDaysCount = 0;

            // The start date itself never counts. For example, Friday with 1 gives the next Monday
            // if that is not a bank holiday. A count of 0 or less returns the input unchanged.
            while (intWorkingDaysCount < vintNumberOfWorkingDays)
            {
                vdtmDate = vdtmDate.AddDays(1);

                if (DateFallsOnWorkingDay(vdtmDate))
                {
                    intWorkingDaysCount++;
                }
            }

            return vdtmDate;
        }

        /// <summary>
        /// This procedure returns the correct date of an x number
        /// of working days before a specified date
        /// </summary>
        /// <param name="vdtmDate"></param>
        /// <param name="vintWorkingDays"></param>
        /// <returns></returns>
        public DateTime GetNthWorkingDayBeforeDate(DateTime vdtmDate, int vintNumberOfWorkingDays)
        {
            int intWorkingDaysCount = 0;

            while (intWorkingDaysCount < vintNumberOfWorkingDays)
            {
                vdtmDate = vdtmDate.AddDays(-1);

                if (DateFallsOnWorkingDay(vdtmDate))
                {
                    intWorkingDaysCount++;
                }
            }

            return vdtmDate;
        }

        /// <summary>
        /// This procedure takes in two dates and returns the number of non-working days
        /// (weekends and bank holidays) between them
        /// </summary>
        /// <param name="dtmFrom"></param>
        /// <param name="dtmTo"></param>
        /// <returns></returns>
        public int GetNumberOfNonWorkingDaysBetweenDates(DateTime dtmFrom, DateTime dtmTo)
        {
            // What we need to do is go through each day within that date range, checking if the date falls within 
            // a working day by using the DateFallsOnWorkingDay procedure and increment non-working days
            // if it doesn't.

            int intNonWorkingDaysCount = 0;

            // dtmFrom is counted and dtmTo is not. Equal dates give 0. For example, Saturday to
            // Monday gives 2.
            while (dtmFrom.Date != dtmTo.Date)
            {
                if (!DateFallsOnWorkingDay(dtmFrom))
                {
                    intNonWorkingDaysCount++;
                }

                // Move to next date.
                dtmFrom = dtmFrom.AddDays(1);
            }

            return intNonWorkingDaysCount;

        }

        public int GetTaxWeekNumberFromDate(DateTime vdtmDate)
        {
            int intTaxWeekNumber = 1;
            int intDaysBetween = 0;

            // Calculate the actual number of days between the specified date and the start of the Payroll year by using the
            // .TotalDays method being appended onto the end of the DateTime calculation.
            intDaysBetween = (int)(vdtmDate - PayTaxYear.clsDates.dtmTaxYearStart).TotalDays;
            // ****** This will essentially get a count of the number of weeks that have passed in the tax year thus giving you the
            //        correct tax week number.
            intTaxWeekNumber = (intDaysBetween / 7) + 1;

            return intTaxWeekNumber;

        }

        //        This procedure will return the actual start date of the month that been passed to it in the day number
        //        of vintMonthNumber.
        public DateTime GetMonthStartDateFromEndDate(
                                                        DateTime vdtmEndDate, int vintMonthNumber, DateTime vdtmMonthEndDate,
                                                        bool vblnBeyondLastDayInFeb, bool vblnLeapYear, int vlngPayPeriodEndDateInMonth
                                                    )
        {
            DateTime Result = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            // What we're going to get here is a COPY of the date that's been passed to us then remove
            // a month from it to get us the previous moneth for month end (we're going backwards in time)
            Result = vdtmEndDate.AddMonths(-1);

            // then we're going to see where that month desired date has been passed so that the date
            // can be sorted into the correct format i.e: month starts No 1 at day 2
            switch (vintMonthNumber)
            {
                case 1:
                case 3:
                case 6:
                case 8:
                    // This will be ok due to normal ADD properties
                    // BUT if the end day was 30th then we're missing a day therefore we need to 
                    // add that day on so that the start date is beyond the previous month end date
                    if (vdtmMonthEndDate.Day == 30)
                    {
                        Result = Result.AddDays(1);
                    }
                    break;
                case 11:
                    // If this is a leap year, and we're beyond the last day in february then we need to move the date we've
                    // been passed on by 2 days
                    if (vblnBeyondLastDayInFeb && vblnLeapYear)
                    {
                        Result = Result.AddDays(2);
                    }
                    // If this is NOT a leap year, and we're beyond the last day in Feb, then We need to variegate depending
                    // on what the last day in February was, if the last day in Feb this year was the 29th then just move
                    // the date on by 1 day, if it's 28th then move it on by 3 days
                    else if (vblnBeyondLastDayInFeb && !vblnLeapYear)
                    {
                        // For example, vdtmEndDate 28 Feb in a non-leap year with an end day of 28
                        // gives 28 Jan, then +3 and +1 below, so the result is 1 Feb.
                        if (vlngPayPeriodEndDateInMonth == 29)
                        {
                            // Beyond a LEAP YEAR day therefore we add 1 day
                            Result = Result.AddDays(1);
                        }
                        else
                        {
                            // Add 3 days because the year proir was NOT a leap year but the end month
                            // WAS a leap year therefore we need to add 1 more month day than normal just
                            // to bring the date correct, otherwise there will be an overlap
                            Result = Result.AddDays(3);
                        }
                    }
                    break;
                case 2:
                case 7:
                    // Do no more, this will be correct already.
                    break;
            }

            // Add 1 day to Result due to the end date of the month being from day
            // 1 - 5 and the date normally being at the last day of a month.
            Result = Result.AddDays(1);

            return Result;
        }
        public string GetTaxYearFromDate(DateTime dtmDate)
        {
            string strTaxYear = "";
            string strYearSecond = "";
            DateTime dtmTaxStartDateLater = new DateTime(1804, 4, 6);
            // Both dates are built in one fixed leap year so only month and day are compared, and
            // a 29 February input can still be constructed.
            DateTime dtmDateLater = new DateTime(1804, dtmDate.Month, dtmDate.Day);

            if (dtmDateLater >= dtmTaxStartDateLater)
            {
                strTaxYear = (dtmDate.Year - 2000).ToString();
                strYearSecond = (dtmDate.Year + 1 - 2000).ToString();
            }
            else
            {
                strTaxYear = (dtmDate.Year - 1 - 2000).ToString();
                strYearSecond = (dtmDate.Year - 2000).ToString();
            }

            // The result joins the two years, each minus 2000. For example, 5 Apr 2024 gives
            // "2324" and 6 Apr 2024 gives "2425".
            return strTaxYear + strYearSecond;
        }
        /// <summary>
        /// Checks if the given year is a leap-year or not
        /// </summary>
        /// <param name="vdtmDate">The given date</param>
        /// <returns>Boolean</returns>
        public bool IsLeapYear(DateTime vdtmDate)
        {
            // Uses the Gregorian rule. For example, 1900 is not a leap year, but 2000 and 2024
            // are.
            if (((vdtmDate.Year % 4) == 0 && (vdtmDate.Year % 100) != 0) || (vdtmDate.Year % 400) == 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        private static bool IsALeapYear(int intYear)
        {
            // Checks the given year or integer whether it's a leap-year or not
            if (((intYear % 4) == 0 && (intYear % 100) != 0) || (intYear % 400) == 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Checks if the given year is a leap-year or not
        /// </summary>
        /// <param name="vintYear">The given year</param>
        /// <returns>Boolean</returns>
        public bool IsLeapYear(int vintYear)
        {
            // Checks the given year or integer whether it's a leap-year or not
            if (((vintYear % 4) == 0 && (vintYear % 100) != 0) || (vintYear % 400) == 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Checks if the given day is 29th of February
        /// </summary>
        /// <param name="vdtmDate">The given date</param>
        /// <returns>Boolean</returns>
        public bool IsLeapDay(DateTime vdtmDate)
        {
            if (vdtmDate.Day == 29 && vdtmDate.Month == 2)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Validates the string whether it's a date format or not.
        /// </summary>
        /// <param name="strDate">The given string date to be evaluated.</param>
        /// <returns>Boolean value</returns>
        public static bool IsDateTime(string strDate)
        {
            DateTime dtmTemp;
            // Parsing uses the current culture. Null or empty input returns false.
            if (DateTime.TryParse(strDate, out dtmTemp))
            {
                // Correct date format                
                return true;
            }
            else
            {
                // Incorrect date format
                return false;
            }
        }

        /// <summary>
        /// Validates the string whether it's a date format or not.
        /// </summary>
        /// <param name="strDate">The given string date to be evaluated.</param>
        /// <returns>Boolean value</returns>
        public static bool IsDateTime(string strDate, string strEarliestDateAllowed)
        {
            DateTime dtmTemp;
            // An unparsable value becomes DateTime.MinValue, so an unparsable earliest date lets
            // any parsable strDate pass.
            DateTime.TryParse(strDate, out dtmTemp);
            DateTime dtmEarliestDate;
            DateTime.TryParse(strEarliestDateAllowed, out dtmEarliestDate);
            if (dtmTemp < dtmEarliestDate)
            {
                return false;
            }
            else
            {
                if (DateTime.TryParse(strDate, out dtmTemp))
                {
                    // Correct date format                
                    return true;
                }
                else
                {
                    // Incorrect date format
                    return false;
                }
            }
        }
        /// <summary>
        /// Validates the string whether it's a date format or not.
        /// </summary>
        /// <param name="strDate">The given string date to be evaluated.</param>
        /// <returns>Boolean value</returns>
        public static bool IsDateTime(DateTime vdtmDate)
        {
            // PURPOSE: Validate the string whether it's a date format or not.
            //Take input as date-time and perform string conversion and validation operation.
            DateTime dt;
            // Round-trips the value through the current culture's string form.
            if (DateTime.TryParse(Convert.ToString(vdtmDate), out dt))
            {
                // Correct date format                
                return true;
            }
            else
            {
                // Incorrect date format
                return false;
            }
        }
        /// <summary>
        /// Calculates the age of the person
        /// </summary>
        /// <param name="dtmDOB">Date of birth of the person</param>
        /// <param name="dtmComparisonDate">Comparision date</param>
        /// <returns>Age</returns>
        public static int Age(DateTime dtmDOB, DateTime dtmComparisonDate)
        {
            int intReturn = 0;
            DateTime dtmTemp = DateTime.Today;
            string strSep = "";
            System.Globalization.CultureInfo objCI = System.Globalization.CultureInfo.CreateSpecificCulture("");
            System.Globalization.DateTimeFormatInfo objDateFormat = objCI.DateTimeFormat;
            bool blnAfter = false;

            strSep = objDateFormat.DateSeparator;

            if (!IsDateTime(dtmComparisonDate.ToString()))
            {
                dtmComparisonDate = DateTime.Today;
            }

            // For example, DOB 10 Jun 1990 with a comparison date of 1 Jun 2024 gives 34, then 33
            // because the birthday has not yet been reached.
            intReturn = dtmComparisonDate.Year - dtmDOB.Year;

            if (dtmComparisonDate.Month < dtmDOB.Month || (dtmComparisonDate.Month == dtmDOB.Month && dtmComparisonDate.Day < dtmDOB.Day))
            {
                blnAfter = false;
                intReturn--;
            }
            else
            {
                blnAfter = true;
            }

            if (DateTime.DaysInMonth(dtmComparisonDate.Year, dtmDOB.Month) >= dtmDOB.Day)
            {
                dtmTemp = new DateTime(dtmComparisonDate.Year, dtmDOB.Month, dtmDOB.Day);
            }
            else
            {
                if (!IsALeapYear(dtmComparisonDate.Year) && IsALeapYear(dtmDOB.Year))
                {
                    // FEBRUARY 29 will not be recognized
                    if (dtmDOB.Day == 29 && dtmDOB.Month == 2)
                    {
                        dtmTemp = new DateTime(dtmComparisonDate.Year, dtmDOB.Month, 1);
                    }
                    else
                    {
                        // Padding would be 0 in that case there would be no need for padding
                        dtmTemp = new DateTime(dtmComparisonDate.Year, dtmDOB.Month, dtmDOB.Day);
                    }
                }
            }

            return intReturn;
        }
        /// <summary>
        /// Calculates the age of the person
        /// </summary>
        /// <param name="dtmDOB">Date of birth of the person</param>
        /// <param name="dtmComparisonDate">The comparison date in whcih the age is also calculated up to</param>
        /// <param name="rintDays">The number of days in the same age (ie: not more/less than that age</param>
        /// <returns>Age</returns>
        public int Age(DateTime vdtmDOB, DateTime vdtmComparisonDate = default(DateTime), int rintDays = 0)
        {
            int intReturn = 0;
            DateTime dtmTemp = DateTime.Today;
            string strSep = "";
            System.Globalization.CultureInfo objCI = System.Globalization.CultureInfo.CreateSpecificCulture("");
            System.Globalization.DateTimeFormatInfo objDateFormat = objCI.DateTimeFormat;
            bool blnAfter = false;

            strSep = objDateFormat.DateSeparator;

            if (vdtmComparisonDate == default(DateTime) || !IsDateTime(vdtmComparisonDate.ToString()))
            {
                vdtmComparisonDate = DateTime.Today;
            }

            // The age is the year difference, less one if this year's birthday is still ahead of
            // the comparison date.
            intReturn = vdtmComparisonDate.Year - vdtmDOB.Year;

            if (vdtmComparisonDate.Month < vdtmDOB.Month || (vdtmComparisonDate.Month == vdtmDOB.Month && vdtmComparisonDate.Day < vdtmDOB.Day))
            {
                blnAfter = false;
                intReturn--;
            }
            else
            {
                blnAfter = true;
            }

            if (DateTime.DaysInMonth(vdtmComparisonDate.Year, vdtmDOB.Month) >= vdtmDOB.Day)
            {
  
                dtmTemp = new DateTime(vdtmComparisonDate.Year, vdtmDOB.Month, vdtmDOB.Day);
            }
            else
            {
                if (!IsLeapYear(vdtmComparisonDate.Year) && IsLeapYear(vdtmDOB.Year))
                {
                    // FEBRUARY 29 will not be recognized
                    if (vdtmDOB.Day == 29 && vdtmDOB.Month == 2)
                    {
                        dtmTemp = new DateTime(vdtmComparisonDate.Year, vdtmDOB.Month, 1);
                    }
                    else
                    {
                        // Padding would be 0 in that case there would be no need for padding
                        dtmTemp = new DateTime(vdtmComparisonDate.Year, vdtmDOB.Month, vdtmDOB.Day);
                    }
                }
            }
            rintDays = (int)(dtmTemp - vdtmComparisonDate).TotalDays;

            if (!blnAfter)
            {
                if (rintDays < 0) rintDays += 365;
            }
            return intReturn;
        }
        /// <summary>
        /// Checks if the given date is within the current payroll year
        /// </summary>
        /// <param name="dtmDate"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static bool IsDateWithinCurrentTaxYear(DateTime vdtmDate)
        {
            bool blnDateWithinCurrentTaxYear = true;
            // If the date is prior to the start of the tax year then return false;
            if (vdtmDate < PayTaxYear.clsDates.dtmTaxYearStart)
            {
                blnDateWithinCurrentTaxYear = false;
            }
            // returns false if the date is beyond the end of the tax year
            else if (vdtmDate > PayTaxYear.clsDates.dtmTaxYearEnd)
            {
                blnDateWithinCurrentTaxYear = false;
            }

            return blnDateWithinCurrentTaxYear;
        }
        /// <summary>
        /// Gets the date of the specified day before the specified date.
        /// </summary>
        /// <param name="dtmStartDate"></param>
        /// <param name="dtmSystemDayOfWeek"></param>
        /// <returns></returns>
        public static DateTime GetDateOfSpecifiedDayBeforeDate(DateTime dtmStartDate, System.DayOfWeek enmSystemDayOfWeek)
        {
            try
            {
                // ***** Check every date going back the day before to see if it's the desired day of week, by using
                //       the ADD days to just change the date backwards, we can just use the property
                //       of breaking false i.e: last day was never the desired day of week, new day forcing new
                //       loop iteration   until we're in the correct day and not between.
                dtmStartDate = dtmStartDate.AddDays(-1);

                while (dtmStartDate.DayOfWeek != enmSystemDayOfWeek)
                {
                    dtmStartDate = dtmStartDate.AddDays(-1);
                }

            }
            catch (Exception e) { throw e; }

            return dtmStartDate;
        }
        /// <summary>
        /// Gets the index of the maximum date in a list of dates
        /// </summary>
        /// <param name="lstStringDates">list of dates</param>
        /// <returns>index of the given list of strings</returns>
        public static int GetindexOfMaxDateInList(List<string> lstStringDates)
        {
            int intIndex = 0;

            try
            {
                // Max compares the strings as text, not as dates, so the index points to the
                // latest date only when the strings sort in date order, such as yyyy-MM-dd.
                // Duplicates return the first match. An empty list throws from Max.
                intIndex = lstStringDates.ToList().IndexOf(lstStringDates.Max());
            }
            catch (Exception e) { throw e; }

            return intIndex;
        }

        public static DateTime GetMonthStartDateFromMonthEndDate(DateTime dtmMonthEndDate)
        {
            clsDate clsDate = new clsDate();

            DateTime dtmMonthStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            try
            {
                // ***** If the current date is the last day in the month then get the day number of 
                //       the last day of this month, then go back the number of days of the month number
                //       plus 1 day.
                if (clsDate.GetDateOfLastDayOfTheMonth(dtmMonthEndDate) == dtmMonthEndDate)
                {
                    int intDaysInMonthStart = DateTime.DaysInMonth(dtmMonthEndDate.Year, dtmMonthEndDate.Month);
                    // For example, 30 Apr minus 30 days plus 1 gives 1 Apr, the first of the same
                    // month.
                    dtmMonthStartDate = dtmMonthEndDate.AddDays(-intDaysInMonthStart + 1);
                }
                else
                {
                    // ****** go back one month and add one day to it thus giving you the 
                    //        start of the month period.
                    dtmMonthStartDate = dtmMonthEndDate.AddMonths(-1).AddDays(1);
                }
            }
            catch (Exception e)
            {
                throw;
            }

            return dtmMonthStartDate;
        }

        /// <summary>
        /// Gets the next year's first weekly pay date
        /// </summary>
        /// <param name="dtmLastYearsDate">last year's date</param>
        /// <returns>next year's first weekly pay date</returns>
        public static DateTime GetNextYearsFirstWeeklyPayDateByPayFrequency(DateTime dtmLastYearsDate,  PayEnum.PayFrequency lngenmPayFrequency)
        {
            // 364 days is exactly 52 weeks, so the date keeps its weekday. For example, Fri 7 Apr
            // 2023 + 364 = Fri 5 Apr 2024.
            int intDaysOffset = 364; // 365 - 1 
            DateTime dtmNextYearsFirstWeeklyPayDate, dtmNextYearsFirstWeeklyPayDateLastYear, dtmNextYearsFirstWeekly7DaysPayDate;
            // The limit is built as 6 April of the next year. The same date starts as the limit
            // for every frequency not listed in the switch below.
            dtmNextYearsFirstWeeklyPayDateLastYear = dtmNextYearsFirstWeekly7DaysPayDate = new DateTime(dtmLastYearsDate.Year + 1, 4, 6);

            try {
                // ***** Ideally you should be able to just skip 364 days then go find the first
                //       weekly date from the previous year and use that to continue using weekly checking
                dtmNextYearsFirstWeeklyPayDate = dtmLastYearsDate.AddDays(intDaysOffset);

                // The limit is the earliest allowed first pay date. It is 6 April for weekly pay,
                // 13 April for two-weekly pay and 27 April for four-weekly pay.
                switch (lngenmPayFrequency) {
                    case PayEnum.PayFrequency.PayFrequencyWeekly:
                        dtmNextYearsFirstWeekly7DaysPayDate = dtmNextYearsFirstWeeklyPayDateLastYear;
                    break;

                    case PayEnum.PayFrequency.PayFrequency2Weekly:
                        dtmNextYearsFirstWeekly7DaysPayDate = dtmNextYearsFirstWeeklyPayDateLastYear.AddDays(7);
                    break;

                    case PayEnum.PayFrequency.PayFrequency4Weekly:
                        dtmNextYearsFirstWeekly7DaysPayDate = dtmNextYearsFirstWeeklyPayDateLastYear.AddDays(21);
                    break;
                }

                // ***** When calculation this is based upon weekly pay therefore do weekly calculations
                if (dtmNextYearsFirstWeeklyPayDate < dtmNextYearsFirstWeekly7DaysPayDate) {
                    dtmNextYearsFirstWeeklyPayDate = dtmNextYearsFirstWeeklyPayDate.AddDays(7);
                }

                // ***** If we're still before the limit, we must take the 6th April as the
                //       first date of the next tax year.
                if (dtmNextYearsFirstWeeklyPayDate < dtmNextYearsFirstWeekly7DaysPayDate) {
                    dtmNextYearsFirstWeeklyPayDate = dtmNextYearsFirstWeeklyPayDateLastYear;
                }
            }
            catch (Exception e) { 
                throw; 
            }

            return dtmNextYearsFirstWeeklyPayDate;
        }
    }
}
