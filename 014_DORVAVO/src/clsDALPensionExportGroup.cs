using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PensionExportGroup table that the year-end migration makes.
    /// </summary>
    public class clsDALPensionExportGroup
    {
        public bool SelectRow(int vintPK, ref dstPensionExportGroup.tblPensionExportGroupDataTable rdtPensionExportGroup)
        {
            return clsDALProcedure.Fill("spSelect1PensionExportGroup", rdtPensionExportGroup, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
