using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 CompanyActivity table.
    /// </summary>
    public class clsCompanyActivity
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyActivity.tblCompanyActivityDataTable rdtCompanyActivity)
        {
            return new clsDALCompanyActivity().SelectByFKCompany(vintFK, ref rdtCompanyActivity);
        }
    }
}
