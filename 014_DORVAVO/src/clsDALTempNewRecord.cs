using System.Data;
using System.Data.SqlClient;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 records downloaded from the portal that the year-end migration makes.
    /// </summary>
    public class clsDALTempNewRecord
    {
        public bool SelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany(int vintValue, int vintWPKCompany, ref Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable rdtTempNewRecordsSummary)
        {
            return clsDALProcedure.Fill("spxSelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany", rdtTempNewRecordsSummary,
                new SqlParameter("@lngValue", SqlDbType.Int) { Value = vintValue },
                new SqlParameter("@lngWPKCompany", SqlDbType.Int) { Value = vintWPKCompany });
        }
    }
}
