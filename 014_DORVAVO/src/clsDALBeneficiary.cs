using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Beneficiary table that the year-end migration makes.
    /// </summary>
    public class clsDALBeneficiary
    {
        public bool SelectRow(int vintPK, ref dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
        {
            return clsDALProcedure.Fill("spSelect1Beneficiary", rdtBeneficiary, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
