using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PensionExport table that the year-end migration makes.
    /// </summary>
    public class clsDALPensionExport
    {
        public bool SelectRow(int vintPK, ref dstPensionExport.tblPensionExportDataTable rdtPensionExport)
        {
            return clsDALProcedure.Fill("spSelect1PensionExport", rdtPensionExport, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
