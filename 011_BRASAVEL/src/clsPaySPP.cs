using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaySPP table.
    /// </summary>
    public class clsPaySPP
    {
        public bool GetRowsByFKPay(int vintFK, ref dstPaySPP.tblPaySPPDataTable rdtPaySPP)
        {
            return new clsDALPaySPP().SelectByFKPay(vintFK, ref rdtPaySPP);
        }
    }
}
