using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 ScheduledPeriod table.
    /// </summary>
    public class clsScheduledPeriod
    {
        public bool GetRowsByFKResourceSchedule(int vintFK, ref dstScheduledPeriod.tblScheduledPeriodDataTable rdtScheduledPeriod)
        {
            return new clsDALScheduledPeriod().SelectByFKResourceSchedule(vintFK, ref rdtScheduledPeriod);
        }
    }
}
