using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 CompanyBeneficaryCredential table.
    /// </summary>
    public class clsCompanyBeneficaryCredential
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialDataTable rdtCompanyBeneficaryCredential)
        {
            return new clsDALCompanyBeneficaryCredential().SelectByFKCompany(vintFK, ref rdtCompanyBeneficaryCredential);
        }
    }
}
