using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 AEGroup table.
    /// </summary>
    public class clsAEGroup
    {
        public bool GetNoneRecordByFKCompany(int vintFK, ref dstAEGroup.tblAEGroupDataTable rdtAEGroup)
        {
            return new clsDALAEGroup().SelectNoneRecordByFKCompany(vintFK, ref rdtAEGroup);
        }
    }
}
