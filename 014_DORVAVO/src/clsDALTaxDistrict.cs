using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 TaxDistrict table that the year-end migration makes.
    /// </summary>
    public class clsDALTaxDistrict
    {
        public bool SelectRow(int vintPK, ref dstTaxDistrict.tblTaxDistrictDataTable rdtTaxDistrict)
        {
            return clsDALProcedure.Fill("spSelect1TaxDistrict", rdtTaxDistrict, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
