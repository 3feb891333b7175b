using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Account table that the year-end migration makes.
    /// </summary>
    public class clsDALAccount
    {
        public bool SelectRow(int vintPK, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            return clsDALProcedure.Fill("spSelect1Account", rdtAccount, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstAccount.tblAccountDataTable rdtAccount)
        {
            return clsDALProcedure.Fill("spSelectAllAccount", rdtAccount);
        }

        public bool SelectAccountsByBureau(int vintFKBureau, ref Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectAccountsByBureau", rdtTable,
                new SqlParameter("@lngFKBureau", SqlDbType.Int) { Value = vintFKBureau });
        }
    }
}
