using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaySAP table.
    /// </summary>
    public class clsPaySAP
    {
        public bool GetRowsByFKPay(int vintFK, ref dstPaySAP.tblPaySAPDataTable rdtPaySAP)
        {
            return new clsDALPaySAP().SelectByFKPay(vintFK, ref rdtPaySAP);
        }
    }
}
