/*
 * Carries one week's record for a company: a row key, a company key, a week number, start, end and
 * pay dates, and a key value named for the previous year. Properties pass values straight to and
 * from private fields without validation. Nothing here checks that the start date comes before the
 * end date or that the week number falls in any range.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class CompanyWeek
    {
        private int mlngPKCompanyWeek;
        private int mlngFKCompany;
        private int mlngWeekNumber;
        private DateTime mdtmWeekStartDate;
        private DateTime mdtmWeekEndDate;
        private DateTime mdtmPayDate;
        private int mlngFKCompanyWeekPreviousYear;

        public int lngPKCompanyWeek
        {
            get { return mlngPKCompanyWeek; }
            set { mlngPKCompanyWeek = value; }
        }

        public int lngFKCompany
        {
            get { return mlngFKCompany; }
            set { mlngFKCompany = value; }
        }

        public int lngWeekNumber
        {
            get { return mlngWeekNumber; }
            set { mlngWeekNumber = value; }
        }

        public DateTime dtmWeekStartDate
        {
            get { return mdtmWeekStartDate; }
            set { mdtmWeekStartDate = value; }
        }

        public DateTime dtmWeekEndDate
        {
            get { return mdtmWeekEndDate; }
            set { mdtmWeekEndDate = value; }
        }

        public DateTime dtmPayDate
        {
            get { return mdtmPayDate; }
            set { mdtmPayDate = value; }
        }

        public int lngFKCompanyWeekPreviousYear
        {
            get { return mlngFKCompanyWeekPreviousYear; }
            set { mlngFKCompanyWeekPreviousYear = value; }
        }

        public CompanyWeek()
        {
            lngPKCompanyWeek = 0;
            lngFKCompany = 0;
            lngWeekNumber = 0;
            // All three dates start at the shared clsDefaultColumnValues setting, not the bare
            // DateTime default, so an unset date always equals that constant.
            dtmWeekStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmWeekEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKCompanyWeekPreviousYear = 0;
        }
    }
}
