using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PensionExportDetail table.
    /// </summary>
    public class clsPensionExportDetail
    {
        public bool GetPensionExportDetailRow(int vintPK, ref dstPensionExportDetail.tblPensionExportDetailDataTable rdtPensionExportDetail)
        {
            return new clsDALPensionExportDetail().SelectRow(vintPK, ref rdtPensionExportDetail);
        }
    }
}
