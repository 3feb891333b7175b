using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 CompanyEmailMessage table that the year-end migration makes.
    /// </summary>
    public class clsDALCompanyEmailMessage
    {
        public bool SelectByFKCompany(int vintFK, ref dstCompanyEmailMessage.tblCompanyEmailMessageDataTable rdtCompanyEmailMessage)
        {
            return clsDALProcedure.Fill("spSelectByFKForCompanyEmailMessageByCompany", rdtCompanyEmailMessage, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
