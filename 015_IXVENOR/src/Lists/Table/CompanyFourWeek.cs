/*
 * Holds one four-week period for a company as a week number, start, end and pay dates, and three
 * integer identifiers. Nothing here checks that the start falls before the end or the pay date, so
 * callers must keep that order.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class CompanyFourWeek
    {
        private Int32 _lngPKCompanyFourWeek;
        private Int32 _lngFKCompany;
        private Int32 _lngWeekNumber;
        private DateTime _dtmWeekStartDate;
        private DateTime _dtmWeekEndDate;
        private DateTime _dtmPayDate;
        private Int32 _lngFKCompanyFourWeekPreviousYear;

        public Int32 lngPKCompanyFourWeek { get => _lngPKCompanyFourWeek; set => _lngPKCompanyFourWeek = value; }
        public Int32 lngFKCompany { get => _lngFKCompany; set => _lngFKCompany = value; }
        public Int32 lngWeekNumber { get => _lngWeekNumber; set => _lngWeekNumber = value; }
        public DateTime dtmWeekStartDate { get => _dtmWeekStartDate; set => _dtmWeekStartDate = value; }
        public DateTime dtmWeekEndDate { get => _dtmWeekEndDate; set => _dtmWeekEndDate = value; }
        public DateTime dtmPayDate { get => _dtmPayDate; set => _dtmPayDate = value; }
        public Int32 lngFKCompanyFourWeekPreviousYear { get => _lngFKCompanyFourWeekPreviousYear; set => _lngFKCompanyFourWeekPreviousYear = value; }

        public CompanyFourWeek()
        {
            // Assignments go through the properties, so any check added to a setter also runs
            // here.
            lngPKCompanyFourWeek = 0;
            lngFKCompany = 0;
            lngWeekNumber = 0;
            // The three dates start at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, not
            // default(DateTime), so code that tests for an unset date must compare against that
            // constant.
            dtmWeekStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmWeekEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKCompanyFourWeekPreviousYear = 0;
        }
    }
}
