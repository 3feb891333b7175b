using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PaymentSource table that the year-end migration makes.
    /// </summary>
    public class clsDALPaymentSource
    {
        public bool SelectNoneRecordByFKCompany(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectPaymentSourceNoneRecordByFKCompany", rdtTable,
                new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
