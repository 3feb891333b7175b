using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaySMP table.
    /// </summary>
    public class clsPaySMP
    {
        public bool GetRowsByFKPay(int vintFK, ref dstPaySMP.tblPaySMPDataTable rdtPaySMP)
        {
            return new clsDALPaySMP().SelectByFKPay(vintFK, ref rdtPaySMP);
        }
    }
}
