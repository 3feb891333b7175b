using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 ActivityDetail table.
    /// </summary>
    public class clsActivityDetail
    {
        public bool GetRowsByFKActivity(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
        {
            return new clsDALActivityDetail().SelectByFKActivity(vintFK, ref rdtActivityDetail);
        }
    }
}
