using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PensionExportDetail table that the year-end migration makes.
    /// </summary>
    public class clsDALPensionExportDetail
    {
        public bool SelectRow(int vintPK, ref dstPensionExportDetail.tblPensionExportDetailDataTable rdtPensionExportDetail)
        {
            return clsDALProcedure.Fill("spSelect1PensionExportDetail", rdtPensionExportDetail, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
