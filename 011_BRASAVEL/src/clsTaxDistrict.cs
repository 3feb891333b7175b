using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 TaxDistrict table.
    /// </summary>
    public class clsTaxDistrict
    {
        /// <summary>
        /// The name of the tax district whose key is vintPK; "" when there is none.
        /// </summary>
        public static string GetTaxDistrictNameForPK(int vintPK)
        {
            dstTaxDistrict.tblTaxDistrictDataTable dtTaxDistrict = new dstTaxDistrict.tblTaxDistrictDataTable();

            if (new clsDALTaxDistrict().SelectRow(vintPK, ref dtTaxDistrict) && dtTaxDistrict.Count > 0)
            {
                return dtTaxDistrict[0].strTaxDistrict;
            }
            return "";
        }
    }
}
