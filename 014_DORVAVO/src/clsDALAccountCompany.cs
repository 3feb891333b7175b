using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 AccountCompany table that the year-end migration makes.
    /// </summary>
    public class clsDALAccountCompany
    {
        public bool SelectByFKCompany(int vintFK, ref dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
        {
            return clsDALProcedure.Fill("spSelectByFKForAccountCompanyByCompany", rdtAccountCompany, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
