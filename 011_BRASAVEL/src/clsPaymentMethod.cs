using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PaymentMethod table.
    /// </summary>
    public class clsPaymentMethod
    {
        public bool GetRowsByFKInvoice(int vintFK, ref dstPaymentMethod.tblPaymentMethodDataTable rdtPaymentMethod)
        {
            return new clsDALPaymentMethod().SelectByFKInvoice(vintFK, ref rdtPaymentMethod);
        }
    }
}
