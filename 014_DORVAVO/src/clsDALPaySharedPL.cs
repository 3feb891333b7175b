using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaySharedPL table that the year-end migration makes.
    /// </summary>
    public class clsDALPaySharedPL
    {
        public bool SelectByFKPay(int vintFK, ref dstPaySharedPL.tblPaySharedPLDataTable rdtPaySharedPL)
        {
            return clsDALProcedure.Fill("spSelectByFKForPaySharedPLByPay", rdtPaySharedPL, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
