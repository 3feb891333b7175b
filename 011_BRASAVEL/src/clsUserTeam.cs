using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 UserTeam table.
    /// </summary>
    public class clsUserTeam
    {
        public bool GetUserTeamRows(ref dstUserTeam.tblUserTeamDataTable rdtUserTeam)
        {
            return new clsDALUserTeam().SelectRows(ref rdtUserTeam);
        }
    }
}
