/*
 * Describes one month held against a tax-year key: its own key, the tax-year key, the month
 * number, start and end dates and a pay date. Each property is a bare wrapper over its private
 * field. Unlike several other row classes here, it carries no previous-year key.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PeriodMonth
    {
        private int mlngPKPeriodMonth;
        private int mlngFKLUTaxYear;
        private int mlngMonthNumber;
        private DateTime mdtmMonthStartDate;
        private DateTime mdtmMonthEndDate;
        private DateTime mdtmPayDate;

        public int lngPKPeriodMonth
        {
            get { return mlngPKPeriodMonth; }
            set { mlngPKPeriodMonth = value; }
        }

        public int lngFKLUTaxYear
        {
            get { return mlngFKLUTaxYear; }
            set { mlngFKLUTaxYear = value; }
        }

        public int lngMonthNumber
        {
            get { return mlngMonthNumber; }
            set { mlngMonthNumber = value; }
        }

        public DateTime dtmMonthStartDate
        {
            get { return mdtmMonthStartDate; }
            set { mdtmMonthStartDate = value; }
        }

        public DateTime dtmMonthEndDate
        {
            get { return mdtmMonthEndDate; }
            set { mdtmMonthEndDate = value; }
        }

        public DateTime dtmPayDate
        {
            get { return mdtmPayDate; }
            set { mdtmPayDate = value; }
        }

        public PeriodMonth()
        {
            lngPKPeriodMonth = 0;
            lngFKLUTaxYear = 0;
            lngMonthNumber = 0;
            // The three dates share the clsDefaultColumnValues default, so an instance that is
            // built but never filled has matching start, end and pay dates.
            dtmMonthStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmMonthEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        }
    }
}
