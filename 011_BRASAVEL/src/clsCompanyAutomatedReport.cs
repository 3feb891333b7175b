using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 CompanyAutomatedReport table.
    /// </summary>
    public class clsCompanyAutomatedReport
    {
        public bool GetCompanyAutomatedReportRow(int vintPK, ref dstCompanyAutomatedReport.tblCompanyAutomatedReportDataTable rdtCompanyAutomatedReport)
        {
            return new clsDALCompanyAutomatedReport().SelectRow(vintPK, ref rdtCompanyAutomatedReport);
        }
    }
}
