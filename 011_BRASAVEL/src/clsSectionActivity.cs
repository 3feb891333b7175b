using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 SectionActivity table.
    /// </summary>
    public class clsSectionActivity
    {
        public bool GetRowsByFKSection(int vintFK, ref dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            return new clsDALSectionActivity().SelectByFKSection(vintFK, ref rdtSectionActivity);
        }
    }
}
