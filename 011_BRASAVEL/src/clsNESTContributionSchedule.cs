using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 NESTContributionSchedule table.
    /// </summary>
    public class clsNESTContributionSchedule
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstNESTContributionSchedule.tblNESTContributionScheduleDataTable rdtNESTContributionSchedule)
        {
            return new clsDALNESTContributionSchedule().SelectByFKCompany(vintFK, ref rdtNESTContributionSchedule);
        }
    }
}
