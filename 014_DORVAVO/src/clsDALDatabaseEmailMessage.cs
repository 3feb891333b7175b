using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 DatabaseEmailMessage table that the year-end migration makes.
    /// </summary>
    public class clsDALDatabaseEmailMessage
    {
        public bool SelectRows(ref dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
        {
            return clsDALProcedure.Fill("spSelectAllDatabaseEmailMessage", rdtDatabaseEmailMessage);
        }
    }
}
