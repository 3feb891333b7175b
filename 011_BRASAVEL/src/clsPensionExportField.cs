using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PensionExportField table.
    /// </summary>
    public class clsPensionExportField
    {
        public bool GetPensionExportFieldRow(int vintPK, ref dstPensionExportField.tblPensionExportFieldDataTable rdtPensionExportField)
        {
            return new clsDALPensionExportField().SelectRow(vintPK, ref rdtPensionExportField);
        }
    }
}
