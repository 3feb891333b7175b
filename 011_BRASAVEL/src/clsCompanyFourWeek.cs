using System;
using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// The four-weekly pay periods of the companies of 2017-18.
    /// </summary>
    public class clsCompanyFourWeek
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return new clsDALCompanyFourWeek().SelectByFKCompany(vintFK, ref rdtCompanyFourWeek);
        }

        public bool GetCompanyFourWeekByCompanyWeekNumber(ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek, int vlngFKCompany, int vlngWeekNumber)
        {
            return new clsDALCompanyFourWeek().SelectCompanyFourWeekByCompanyWeekNumber(vlngFKCompany, vlngWeekNumber, ref rdtCompanyFourWeek);
        }

        /// <summary>
        /// The company's first four-week period that starts after vdtmDate.
        /// </summary>
        public bool GetNextCompanyFourWeekRowByDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return new clsDALCompanyFourWeek().SelectNextByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyFourWeek);
        }

        /// <summary>
        /// The company's last four-week period before vdtmDate.
        /// </summary>
        public bool GetLastCompanyFourWeekRowByDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return new clsDALCompanyFourWeek().SelectLastByFKCompanyAndDate(vintFKCompany, vdtmDate, ref rdtCompanyFourWeek);
        }

        /// <summary>
        /// The end date of the company's four-week period that holds dtmDateInPeriod; a date after
        /// the last period gives the last period's end. False, leaving rdtmPayPeriodEndDate as it
        /// was, when the company has no periods or none holds the date.
        /// </summary>
        public bool GetPayPeriodEndDateFromDateWithinPeriod(int vintPKCompany, DateTime dtmDateInPeriod, ref DateTime rdtmPayPeriodEndDate)
        {
            dstCompanyFourWeek.tblCompanyFourWeekDataTable dtCompanyFourWeek = new dstCompanyFourWeek.tblCompanyFourWeekDataTable();

            if (!GetRowsByFKCompany(vintPKCompany, ref dtCompanyFourWeek) || dtCompanyFourWeek.Count == 0)
            {
                return false;
            }

            DateTime dtmLastEnd = DateTime.MinValue;
            foreach (dstCompanyFourWeek.tblCompanyFourWeekRow drCompanyFourWeek in dtCompanyFourWeek)
            {
                if (dtmDateInPeriod.Date >= drCompanyFourWeek.dtmWeekStartDate.Date && dtmDateInPeriod.Date <= drCompanyFourWeek.dtmWeekEndDate.Date)
                {
                    rdtmPayPeriodEndDate = drCompanyFourWeek.dtmWeekEndDate;
                    return true;
                }
                if (drCompanyFourWeek.dtmWeekEndDate > dtmLastEnd)
                {
                    dtmLastEnd = drCompanyFourWeek.dtmWeekEndDate;
                }
            }

            if (dtmDateInPeriod.Date > dtmLastEnd.Date)
            {
                rdtmPayPeriodEndDate = dtmLastEnd;
                return true;
            }
            return false;
        }
    }
}
