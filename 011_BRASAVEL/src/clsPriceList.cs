using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PriceList table.
    /// </summary>
    public class clsPriceList
    {
        public bool GetPriceListRow(int vintPK, ref dstPriceList.tblPriceListDataTable rdtPriceList)
        {
            return new clsDALPriceList().SelectRow(vintPK, ref rdtPriceList);
        }
    }
}
