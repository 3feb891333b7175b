using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaymentMethod table that the year-end migration makes.
    /// </summary>
    public class clsDALPaymentMethod
    {
        public bool SelectByFKInvoice(int vintFK, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
        {
            return clsDALProcedure.Fill("spSelectByFKForPaymentMethodByInvoice", rdtPaymentMethod, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
