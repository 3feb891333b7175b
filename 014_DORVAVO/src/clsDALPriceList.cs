using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PriceList table that the year-end migration makes.
    /// </summary>
    public class clsDALPriceList
    {
        public bool SelectRow(int vintPK, ref dstPriceList.tblPriceListDataTable rdtPriceList)
        {
            return clsDALProcedure.Fill("spSelect1PriceList", rdtPriceList, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
