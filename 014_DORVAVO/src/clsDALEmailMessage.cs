using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmailMessage table that the year-end migration makes.
    /// </summary>
    public class clsDALEmailMessage
    {
        public bool SelectRow(int vintPK, ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            return clsDALProcedure.Fill("spSelect1EmailMessage", rdtEmailMessage, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            return clsDALProcedure.Fill("spSelectAllEmailMessage", rdtEmailMessage);
        }
    }
}
