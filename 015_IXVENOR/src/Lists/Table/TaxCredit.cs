/*
 * Holds one tax credit entry for an employee link. The entry has an integer type code, start, stop
 * and end dates, a day rate, an award value, and the amount paid last tax year. Each value sits in
 * a private field behind a get/set property that does no checking.
 */
using GalneRen.Generic.Constants;
using System;
 
namespace IXVENOR.Lists.Table
{
    public class TaxCredit
    {
        private int intpktaxcredit;
        private int intfkemployee;
        private int inttaxcredittype;
        /// <summary>
        /// The three dates are independent. Nothing here requires the start to come before the stop
        /// or end date, or derives one date from another.
        /// </summary>
        private DateTime dtmstartdate;
        private DateTime dtmstopdate;
        private DateTime dtmenddate;
        /// <summary>
        /// dblDayRate is not multiplied out into dblAwardValue here, so changing one leaves the
        /// other as it was.
        /// </summary>
        private double dbldayrate;
        private double dblawardvalue;
        private double dblamountpaidlasttaxyear;

        public int lngPKTaxCredit
        {
            get { return intpktaxcredit; }
            set { intpktaxcredit = value; }
        }
        public int lngFKEmployee
        {
            get { return intfkemployee; }
            set { intfkemployee = value; }
        }
        public int lngTaxCreditType
        {
            get { return inttaxcredittype; }
            set { inttaxcredittype = value; }
        }
        public DateTime dtmStartDate
        {
            get { return dtmstartdate; }
            set { dtmstartdate = value; }
        }
        public DateTime dtmStopDate
        {
            get { return dtmstopdate; }
            set { dtmstopdate = value; }
        }
        public DateTime dtmEndDate
        {
            get { return dtmenddate; }
            set { dtmenddate = value; }
        }
        public double dblDayRate
        {
            get { return dbldayrate; }
            set { dbldayrate = value; }
        }
        public double dblAwardValue
        {
            get { return dblawardvalue; }
            set { dblawardvalue = value; }
        }
        public double dblAmountPaidLastTaxYear
        {
            get { return dblamountpaidlasttaxyear; }
            set { dblamountpaidlasttaxyear = value; }
        }
        public TaxCredit()
        {
            lngPKTaxCredit = 0;
            lngFKEmployee = 0;
            lngTaxCreditType = 0;
            // Each date starts at the shared clsDefaultColumnValues constant, the same one
            // PartnerDetails uses. Code that detects an unset date compares against that constant.
            dtmStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblDayRate = 0;
            dblAwardValue = 0;
            dblAmountPaidLastTaxYear = 0;
        }
    }
}
