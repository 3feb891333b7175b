using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PensionFundtoCredential table that the year-end migration makes.
    /// </summary>
    public class clsDALPensionFundtoCredential
    {
        public bool SelectByFKPensionFund(int vintFK, ref dstPensionFundtoCredential.tblPensionFundtoCredentialDataTable rdtPensionFundtoCredential)
        {
            return clsDALProcedure.Fill("spSelectByFKForPensionFundtoCredentialByPensionFund", rdtPensionFundtoCredential, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
