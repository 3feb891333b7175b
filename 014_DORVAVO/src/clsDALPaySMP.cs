using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaySMP table that the year-end migration makes.
    /// </summary>
    public class clsDALPaySMP
    {
        public bool SelectByFKPay(int vintFK, ref dstPaySMP.tblPaySMPDataTable rdtPaySMP)
        {
            return clsDALProcedure.Fill("spSelectByFKForPaySMPByPay", rdtPaySMP, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
