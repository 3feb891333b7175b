using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 UserTeam table that the year-end migration makes.
    /// </summary>
    public class clsDALUserTeam
    {
        public bool SelectRows(ref dstUserTeam.tblUserTeamDataTable rdtUserTeam)
        {
            return clsDALProcedure.Fill("spSelectAllUserTeam", rdtUserTeam);
        }
    }
}
