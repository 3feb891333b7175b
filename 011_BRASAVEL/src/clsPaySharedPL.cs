using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaySharedPL table.
    /// </summary>
    public class clsPaySharedPL
    {
        public bool GetRowsByFKPay(int vintFK, ref dstPaySharedPL.tblPaySharedPLDataTable rdtPaySharedPL)
        {
            return new clsDALPaySharedPL().SelectByFKPay(vintFK, ref rdtPaySharedPL);
        }
    }
}
