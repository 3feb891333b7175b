/*
 * Fills the parameters of a caller-built SqlCommand with one regular charge assigned to a company,
 * taken either from a typed dataset row or from a CompanyRegularCharge object. Both overloads add
 * the same named parameters with the same SQL types, so one command text can be fed by either
 * source. The key parameter @lngPK is added only for an update. The dataset overload also turns
 * null columns into zeros.
 */
using System;
using System.Data.SqlClient;

using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Keeps no state between calls, so one instance can fill any number of commands.
    /// </summary>
    internal class clsDALCompanyRegularChargeParameter
    {
        /// <summary>
        /// Appends parameters to rcmd's collection. The caller supplies the command text and runs
        /// it afterwards. The method returns true whenever it returns normally; failures reach the
        /// caller as exceptions.
        /// </summary>
        public bool SetParameter( ref SqlCommand rcmd, dstCompanyRegularCharge.tblCompanyRegularChargeRow vdrCompanyRegularCharge, clsEnum.enmSQLOperation venmSQLOperation )
        {
            bool e = true;
            try
            {
                // Only an update needs the primary key to pick the row; other operations get no
                // @lngPK parameter.
                if ( venmSQLOperation == clsEnum.enmSQLOperation.Update )
                {
                    rcmd.Parameters.Add( "@lngPK", System.Data.SqlDbType.Int ).Value = vdrCompanyRegularCharge.lngPKCompanyRegularCharge;
                }
                // Each column is checked by name before its typed property is read, because a
                // typed row's property throws on a DBNull value. A null column is sent as zero
                // rather than as SQL NULL: a row whose lngFKCompany is null sends @lngFKCompany =
                // 0.
                if ( vdrCompanyRegularCharge.IsNull( "lngFKCompany" ) )
                {
                    rcmd.Parameters.Add( "@lngFKCompany", System.Data.SqlDbType.Int ).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add( "@lngFKCompany", System.Data.SqlDbType.Int ).Value = vdrCompanyRegularCharge.lngFKCompany;
                }
                if ( vdrCompanyRegularCharge.IsNull( "lngFKLURegularCharge" ) )
                {
                    rcmd.Parameters.Add( "@lngFKLURegularCharge", System.Data.SqlDbType.Int ).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add( "@lngFKLURegularCharge", System.Data.SqlDbType.Int ).Value = vdrCompanyRegularCharge.lngFKLURegularCharge;
                }
                // The rate and amount go out as SqlDbType.Float with 0d as the null substitute, so
                // a null dblAmount reaches the database as 0.0.
                if ( vdrCompanyRegularCharge.IsNull( "dblRate" ) )
                {
                    rcmd.Parameters.Add( "@dblRate", System.Data.SqlDbType.Float ).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add( "@dblRate", System.Data.SqlDbType.Float ).Value = vdrCompanyRegularCharge.dblRate;
                }
                if ( vdrCompanyRegularCharge.IsNull( "dblAmount" ) )
                {
                    rcmd.Parameters.Add( "@dblAmount", System.Data.SqlDbType.Float ).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add( "@dblAmount", System.Data.SqlDbType.Float ).Value = vdrCompanyRegularCharge.dblAmount;
                }
                if ( vdrCompanyRegularCharge.IsNull( "lngenmAmountType" ) )
                {
                    rcmd.Parameters.Add( "@lngenmAmountType", System.Data.SqlDbType.Int ).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add( "@lngenmAmountType", System.Data.SqlDbType.Int ).Value = vdrCompanyRegularCharge.lngenmAmountType;
                }
                // A null previous-year link is sent as 0, just like a null foreign key above.
                if ( vdrCompanyRegularCharge.IsNull( "lngFKCompanyRegularChargePreviousYear" ) )
                {
                    rcmd.Parameters.Add( "@lngFKCompanyRegularChargePreviousYear", System.Data.SqlDbType.Int ).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add( "@lngFKCompanyRegularChargePreviousYear", System.Data.SqlDbType.Int ).Value = vdrCompanyRegularCharge.lngFKCompanyRegularChargePreviousYear;
                }
            }
            catch ( SqlException sqlex )
            {
                // e is set to false before the rethrow, but the return below is never reached on
                // this path.
                e = false;
                throw sqlex;
            }
            catch ( Exception ex )
            {
                e = false;
                throw ex;
            }
            return e;
        }
        /// <summary>
        /// This is the object-based twin of the row overload and adds the same parameter names in
        /// the same order. Values are copied straight from the object's properties, with no null
        /// checks or zero substitutes.
        /// </summary>
        public bool SetParameter( ref SqlCommand rcmd, CompanyRegularCharge vobjCompanyRegularCharge, clsEnum.enmSQLOperation venmSQLOperation )
        {
            bool e = true;
            try
            {
                if ( venmSQLOperation == clsEnum.enmSQLOperation.Update )
                {
                    rcmd.Parameters.Add( "@lngPK", System.Data.SqlDbType.Int ).Value = vobjCompanyRegularCharge.lngPKCompanyRegularCharge;
                }
                // These six parameters are added for every operation; only @lngPK above depends on
                // venmSQLOperation.
                rcmd.Parameters.Add( "@lngFKCompany", System.Data.SqlDbType.Int ).Value = vobjCompanyRegularCharge.lngFKCompany;
                rcmd.Parameters.Add( "@lngFKLURegularCharge", System.Data.SqlDbType.Int ).Value = vobjCompanyRegularCharge.lngFKLURegularCharge;
                rcmd.Parameters.Add( "@dblRate", System.Data.SqlDbType.Float ).Value = vobjCompanyRegularCharge.dblRate;
                rcmd.Parameters.Add( "@dblAmount", System.Data.SqlDbType.Float ).Value = vobjCompanyRegularCharge.dblAmount;
                rcmd.Parameters.Add( "@lngenmAmountType", System.Data.SqlDbType.Int ).Value = vobjCompanyRegularCharge.lngenmAmountType;
                rcmd.Parameters.Add( "@lngFKCompanyRegularChargePreviousYear", System.Data.SqlDbType.Int ).Value = vobjCompanyRegularCharge.lngFKCompanyRegularChargePreviousYear;
            }
            catch ( SqlException sqlex )
            {
                e = false;
                throw sqlex;
            }
            catch ( Exception ex )
            {
                e = false;
                throw ex;
            }
            // This return is reached only when no exception was thrown, so the value here is
            // always true.
            return e;
        }
    }
}
