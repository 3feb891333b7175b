using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaySPP table that the year-end migration makes.
    /// </summary>
    public class clsDALPaySPP
    {
        public bool SelectByFKPay(int vintFK, ref dstPaySPP.tblPaySPPDataTable rdtPaySPP)
        {
            return clsDALProcedure.Fill("spSelectByFKForPaySPPByPay", rdtPaySPP, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
