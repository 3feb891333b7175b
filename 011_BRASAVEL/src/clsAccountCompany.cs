using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 AccountCompany table.
    /// </summary>
    public class clsAccountCompany
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
        {
            return new clsDALAccountCompany().SelectByFKCompany(vintFK, ref rdtAccountCompany);
        }
    }
}
