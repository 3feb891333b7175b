/*
 * Describes one month of a company's calendar: a key, the company key, a month number, start, end
 * and pay dates, and a flag, all as plain read/write properties. The constructor sets the integers
 * to 0, the flag to false and the three dates to the shared default from clsDefaultColumnValues.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    public class CompanyMonth
    {
        private int _lngPKCompanyMonth;
        private int _lngFKCompany;
        private int _lngMonthNumber;
        private DateTime _dtmMonthStartDate;
        private DateTime _dtmMonthEndDate;
        private DateTime _dtmPayDate;
        private bool _blnSSPRecoveryDue;
        private int _lngFKCompanyMonthPreviousYear;
        public int lngPKCompanyMonth
        {
            get { return _lngPKCompanyMonth; }
            set { _lngPKCompanyMonth = value; }
        }
        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }
        /// <summary>
        /// Any integer is accepted; the class does not check that the number lies in a range such
        /// as 1 to 12, nor that it agrees with the start and end dates.
        /// </summary>
        public int lngMonthNumber
        {
            get { return _lngMonthNumber; }
            set { _lngMonthNumber = value; }
        }
        public DateTime dtmMonthStartDate
        {
            get { return _dtmMonthStartDate; }
            set { _dtmMonthStartDate = value; }
        }
        /// <summary>
        /// Nothing here checks that the end date falls after dtmMonthStartDate; both start equal to
        /// the same default value.
        /// </summary>
        public DateTime dtmMonthEndDate
        {
            get { return _dtmMonthEndDate; }
            set { _dtmMonthEndDate = value; }
        }
        public DateTime dtmPayDate
        {
            get { return _dtmPayDate; }
            set { _dtmPayDate = value; }
        }
        public bool blnSSPRecoveryDue
        {
            get { return _blnSSPRecoveryDue; }
            set { _blnSSPRecoveryDue = value; }
        }
        public int lngFKCompanyMonthPreviousYear
        {
            get { return _lngFKCompanyMonthPreviousYear; }
            set { _lngFKCompanyMonthPreviousYear = value; }
        }
        public CompanyMonth()
        {
            lngPKCompanyMonth = 0;
            lngFKCompany = 0;
            lngMonthNumber = 0;
            dtmMonthStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmMonthEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnSSPRecoveryDue = false;
            lngFKCompanyMonthPreviousYear = 0;
        }
    }
}
