using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Printer table.
    /// </summary>
    public class clsPrinter
    {
        public bool GetPrinterRow(int vintPK, ref dstPrinter.tblPrinterDataTable rdtPrinter)
        {
            return new clsDALPrinter().SelectRow(vintPK, ref rdtPrinter);
        }
    }
}
