using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Employee table.
    /// </summary>
    public class clsEmployee
    {
        public bool GetEmployeeRow(int vintPK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return new clsDALEmployee().SelectRow(vintPK, ref rdtEmployee);
        }
    }
}
