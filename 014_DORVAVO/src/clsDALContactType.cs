using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 ContactType table that the year-end migration makes.
    /// </summary>
    public class clsDALContactType
    {
        public bool SelectDistinctContactTypesByFKContact(int vintFKContact, ref dstContactType.tblContactTypeDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectDistinctContactTypesByFKContact", rdtTable,
                new SqlParameter("@lngFKContact", SqlDbType.Int) { Value = vintFKContact });
        }

        public bool SelectContactTypeByContactandenmContactType(int vintFKContact, int vintValue, ref dstContactType.tblContactTypeDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectContactTypeByContactandenmContactType", rdtTable,
                new SqlParameter("@lngFKContact", SqlDbType.Int) { Value = vintFKContact },
                new SqlParameter("@lngValue", SqlDbType.Int) { Value = vintValue });
        }
    }
}
