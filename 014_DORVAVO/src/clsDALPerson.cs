using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Person table that the year-end migration makes.
    /// </summary>
    public class clsDALPerson
    {
        public bool SelectByFKCompany(int vintFK, ref dstPerson.tblPersonDataTable rdtPerson)
        {
            return clsDALProcedure.Fill("spSelectByFKForPersonByCompany", rdtPerson, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
