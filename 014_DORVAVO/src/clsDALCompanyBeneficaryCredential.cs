using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 CompanyBeneficaryCredential table that the year-end migration makes.
    /// </summary>
    public class clsDALCompanyBeneficaryCredential
    {
        public bool SelectByFKCompany(int vintFK, ref dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialDataTable rdtCompanyBeneficaryCredential)
        {
            return clsDALProcedure.Fill("spSelectByFKForCompanyBeneficaryCredentialByCompany", rdtCompanyBeneficaryCredential, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
