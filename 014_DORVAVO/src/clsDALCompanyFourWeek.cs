using System;
using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The queries on the CompanyFourWeek table that the 2017-18 business layer makes.
    /// </summary>
    public class clsDALCompanyFourWeek
    {
        public bool SelectByFKCompany(int vintFK, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return clsDALProcedure.Fill("spSelectByFKForCompanyFourWeekByCompany", rdtCompanyFourWeek,
                new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectCompanyFourWeekByCompanyWeekNumber(int vintFKCompany, int vintWeekNumber, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return clsDALProcedure.Fill("spxSelectCompanyFourWeekByCompanyWeekNumber", rdtCompanyFourWeek,
                new SqlParameter("@lngFKCompany", SqlDbType.Int) { Value = vintFKCompany },
                new SqlParameter("@lngWeekNumber", SqlDbType.Int) { Value = vintWeekNumber });
        }

        public bool SelectNextByFKCompanyAndDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return clsDALProcedure.Fill("spxSelectCompanyFourWeekNextByFKCompanyAndDate", rdtCompanyFourWeek,
                new SqlParameter("@lngFKCompany", SqlDbType.Int) { Value = vintFKCompany },
                new SqlParameter("@dtmDate", SqlDbType.DateTime) { Value = vdtmDate });
        }

        public bool SelectLastByFKCompanyAndDate(int vintFKCompany, DateTime vdtmDate, ref dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
        {
            return clsDALProcedure.Fill("spxSelectCompanyFourWeekLastByFKCompanyAndDate", rdtCompanyFourWeek,
                new SqlParameter("@lngFKCompany", SqlDbType.Int) { Value = vintFKCompany },
                new SqlParameter("@dtmDate", SqlDbType.DateTime) { Value = vdtmDate });
        }
    }
}
