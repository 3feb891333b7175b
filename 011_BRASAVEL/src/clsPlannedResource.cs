using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PlannedResource table.
    /// </summary>
    public class clsPlannedResource
    {
        public bool GetRowsByFKUser(int vintFK, ref dstPlannedResource.tblPlannedResourceDataTable rdtPlannedResource)
        {
            return new clsDALPlannedResource().SelectByFKUser(vintFK, ref rdtPlannedResource);
        }
    }
}
