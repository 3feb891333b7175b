using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PayrollGroup table.
    /// </summary>
    public class clsPayrollGroup
    {
        public bool GetRowsByFKCompany(int vintFK, ref dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup)
        {
            return new clsDALPayrollGroup().SelectByFKCompany(vintFK, ref rdtPayrollGroup);
        }
    }
}
