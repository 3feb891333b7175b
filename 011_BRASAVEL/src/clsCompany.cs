using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Company table.
    /// </summary>
    public class clsCompany
    {
        public bool GetCompanyRow(int vintPK, ref dstCompany.tblCompanyDataTable rdtCompany)
        {
            return new clsDALCompany().SelectRow(vintPK, ref rdtCompany);
        }
    }
}
