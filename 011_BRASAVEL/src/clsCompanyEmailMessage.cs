using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 CompanyEmailMessage table.
    /// </summary>
    public class clsCompanyEmailMessage
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
        {
            return new clsDALCompanyEmailMessage().SelectByFKCompany(vintFK, ref rdtCompanyEmailMessage);
        }
    }
}
