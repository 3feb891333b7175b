using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Contact table that the year-end migration makes.
    /// </summary>
    public class clsDALContact
    {
        public bool SelectRow(int vintPK, ref dstContact.tblContactDataTable rdtContact)
        {
            return clsDALProcedure.Fill("spSelect1Contact", rdtContact, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
