using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Credential table that the year-end migration makes.
    /// </summary>
    public class clsDALCredential
    {
        public bool SelectRow(int vintPK, ref dstCredential.tblCredentialDataTable rdtCredential)
        {
            return clsDALProcedure.Fill("spSelect1Credential", rdtCredential, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstCredential.tblCredentialDataTable rdtCredential)
        {
            return clsDALProcedure.Fill("spSelectAllCredential", rdtCredential);
        }
    }
}
