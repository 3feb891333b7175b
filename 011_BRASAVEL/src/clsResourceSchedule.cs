using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 ResourceSchedule table.
    /// </summary>
    public class clsResourceSchedule
    {
        public bool GetRowsByFKUser(int vintFK, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            return new clsDALResourceSchedule().SelectByFKUser(vintFK, ref rdtResourceSchedule);
        }
    }
}
