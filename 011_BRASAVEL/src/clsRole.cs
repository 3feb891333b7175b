using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Role table.
    /// </summary>
    public class clsRole
    {
        public bool GetRoleRow(int vintPK, ref dstRole.tblRoleDataTable rdtRole)
        {
            return new clsDALRole().SelectRow(vintPK, ref rdtRole);
        }

        public bool GetRoleRows(ref dstRole.tblRoleDataTable rdtRole)
        {
            return new clsDALRole().SelectRows(ref rdtRole);
        }
    }
}
