using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaySAP table that the year-end migration makes.
    /// </summary>
    public class clsDALPaySAP
    {
        public bool SelectByFKPay(int vintFK, ref dstPaySAP.tblPaySAPDataTable rdtPaySAP)
        {
            return clsDALProcedure.Fill("spSelectByFKForPaySAPByPay", rdtPaySAP, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
