using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 UserCompetency table that the year-end migration makes.
    /// </summary>
    public class clsDALUserCompetency
    {
        public bool SelectByFKUser(int vintFK, ref dstUserCompetency.tblUserCompetencyDataTable rdtUserCompetency)
        {
            return clsDALProcedure.Fill("spSelectByFKForUserCompetencyByUser", rdtUserCompetency, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
