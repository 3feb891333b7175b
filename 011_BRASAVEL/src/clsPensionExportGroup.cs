using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PensionExportGroup table.
    /// </summary>
    public class clsPensionExportGroup
    {
        public bool GetPensionExportGroupRow(int vintPK, ref dstPensionExportGroup.tblPensionExportGroupDataTable rdtPensionExportGroup)
        {
            return new clsDALPensionExportGroup().SelectRow(vintPK, ref rdtPensionExportGroup);
        }
    }
}
