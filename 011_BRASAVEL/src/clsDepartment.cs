using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Department table.
    /// </summary>
    public class clsDepartment
    {
        public bool GetDepartmentRow(int vintPK, ref dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            return new clsDALDepartment().SelectRow(vintPK, ref rdtDepartment);
        }
    }
}
