/*
 * Holds one company two-week period as three integers and three dates in private backing fields.
 * Each is read and written through a property with no validation, so the start, end and pay dates
 * are never checked against each other.
 */
namespace IXVENOR.Lists.Table
{
    using System;

    using GalneRen.Generic.Constants;

    public class CompanyTwoWeek
    {
        private int lngPKCompanyTwoWeek1;
        private int lngFKCompany1;
        private int lngWeekNumber1;
        private DateTime dtmWeekStartDate1;
        private DateTime dtmWeekEndDate1;
        private DateTime dtmPayDate1;
        private int lngFKCompanyTwoWeekPreviousYear1;

        #region Incoming Parameters
        public int lngPKCompanyTwoWeek { get => lngPKCompanyTwoWeek1; set => lngPKCompanyTwoWeek1 = value; }
        public int lngFKCompany { get => lngFKCompany1; set => lngFKCompany1 = value; }
        /// <summary>
        /// The week number is a plain int, and nothing here limits it to a range.
        /// </summary>
        public int lngWeekNumber { get => lngWeekNumber1; set => lngWeekNumber1 = value; }
        public DateTime dtmWeekStartDate { get => dtmWeekStartDate1; set => dtmWeekStartDate1 = value; }
        public DateTime dtmWeekEndDate { get => dtmWeekEndDate1; set => dtmWeekEndDate1 = value; }
        public DateTime dtmPayDate { get => dtmPayDate1; set => dtmPayDate1 = value; }
        public int lngFKCompanyTwoWeekPreviousYear { get => lngFKCompanyTwoWeekPreviousYear1; set => lngFKCompanyTwoWeekPreviousYear1 = value; }
        #endregion

        /// <summary>
        /// Sets the integer properties to zero and all three dates to the shared constant from
        /// clsDefaultColumnValues, so each unset date reads as that constant rather than the plain
        /// DateTime default.
        /// </summary>
        public CompanyTwoWeek()
        {
            this.lngPKCompanyTwoWeek = 0;
            this.lngFKCompany = 0;
            this.lngWeekNumber = 0;
            this.dtmWeekStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmWeekEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.lngFKCompanyTwoWeekPreviousYear = 0;
        }
    }
}
