using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaymentSource table.
    /// </summary>
    public class clsPaymentSource
    {
        public bool GetNoneRecordByFKCompany(int vintFK, ref dstPaymentSource.tblPaymentSourceDataTable rdtPaymentSource)
        {
            return new clsDALPaymentSource().SelectNoneRecordByFKCompany(vintFK, ref rdtPaymentSource);
        }
    }
}
