using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 ApprenticeLevy table that the year-end migration makes.
    /// </summary>
    public class clsDALApprenticeLevy
    {
        public bool SelectRowsForApprenticeLevyNIGrsByCompany(int vlngPKCompany, ref Datasets.Extended.dstxApprenticeLevyNIGrsByCompany.vwApprenticeLevyNIGrsByCompanyDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectApprenticeLevyNIGrsByCompany", rdtTable,
                new SqlParameter("@lngPKCompany", SqlDbType.Int) { Value = vlngPKCompany });
        }
    }
}
