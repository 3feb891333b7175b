using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Printer table that the year-end migration makes.
    /// </summary>
    public class clsDALPrinter
    {
        public bool SelectRow(int vintPK, ref dstPrinter.tblPrinterDataTable rdtPrinter)
        {
            return clsDALProcedure.Fill("spSelect1Printer", rdtPrinter, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
