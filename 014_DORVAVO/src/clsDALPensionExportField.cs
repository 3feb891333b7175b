using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PensionExportField table that the year-end migration makes.
    /// </summary>
    public class clsDALPensionExportField
    {
        public bool SelectRow(int vintPK, ref dstPensionExportField.tblPensionExportFieldDataTable rdtPensionExportField)
        {
            return clsDALProcedure.Fill("spSelect1PensionExportField", rdtPensionExportField, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
