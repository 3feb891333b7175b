using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PlannedPeriod table.
    /// </summary>
    public class clsPlannedPeriod
    {
        public bool GetRowsByFKPlannedResource(int vintFK, ref dstPlannedPeriod.tblPlannedPeriodDataTable rdtPlannedPeriod)
        {
            return new clsDALPlannedPeriod().SelectByFKPlannedResource(vintFK, ref rdtPlannedPeriod);
        }
    }
}
