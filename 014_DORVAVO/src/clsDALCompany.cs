using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Company table that the year-end migration makes.
    /// </summary>
    public class clsDALCompany
    {
        public bool SelectRow(int vintPK, ref dstCompany.tblCompanyDataTable rdtCompany)
        {
            return clsDALProcedure.Fill("spSelect1Company", rdtCompany, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
