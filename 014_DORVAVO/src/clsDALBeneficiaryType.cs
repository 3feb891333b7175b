using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 BeneficiaryType table that the year-end migration makes.
    /// </summary>
    public class clsDALBeneficiaryType
    {
        public bool SelectRow(int vintPK, ref dstBeneficiaryType.tblBeneficiaryTypeDataTable rdtBeneficiaryType)
        {
            return clsDALProcedure.Fill("spSelect1BeneficiaryType", rdtBeneficiaryType, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
