/*
 * Copies the fields of one price-list band, taken either from a typed dataset row or from a
 * PriceListBand object, into the parameters of a stored-procedure command that the caller has
 * already created and named. The class only appends parameters: it never sets the command text,
 * never attaches a connection and never runs anything. Both overloads add the same parameter names
 * with the same SQL types in the same order, so one procedure can serve either source. @lngPK is
 * added first, and only when the operation is Update.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Holds no fields, so any instance can fill any number of commands, one call per command.
    /// </summary>
    internal class clsDALPriceListBandParameter
    {

        public bool SetParameter(ref SqlCommand rcmd, dstPriceListBand.tblPriceListBandRow vdrPriceListBand, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
                // The key is added only for Update, so an insert procedure that takes no @lngPK
                // can use the same method. Each call appends, so the command must not already hold
                // these names.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPriceListBand.lngPKPriceListBand;
                }
                // IsNull is checked by column name before the typed property is read, because a
                // typed row's property getter throws StrongTypingException on a DBNull column.
                if (vdrPriceListBand.IsNull("lngFKPriceList"))
                {
                    rcmd.Parameters.Add("@lngFKPriceList", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPriceList", SqlDbType.Int).Value = vdrPriceListBand.lngFKPriceList;
                }
                if (vdrPriceListBand.IsNull("lngFrom"))
                {
                    rcmd.Parameters.Add("@lngFrom", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFrom", SqlDbType.Int).Value = vdrPriceListBand.lngFrom;
                }
                if (vdrPriceListBand.IsNull("lngTo"))
                {
                    rcmd.Parameters.Add("@lngTo", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngTo", SqlDbType.Int).Value = vdrPriceListBand.lngTo;
                }
                if (vdrPriceListBand.IsNull("blnUnlimited"))
                {
                    rcmd.Parameters.Add("@blnUnlimited", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnUnlimited", SqlDbType.Bit).Value = vdrPriceListBand.blnUnlimited;
                }
                if (vdrPriceListBand.IsNull("strBandName"))
                {
                    rcmd.Parameters.Add("@strBandName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBandName", SqlDbType.NVarChar).Value = vdrPriceListBand.strBandName;
                }
                if (vdrPriceListBand.IsNull("dblValue"))
                {
                    rcmd.Parameters.Add("@dblValue", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblValue", SqlDbType.Float).Value = vdrPriceListBand.dblValue;
                }
                // A null previous-year link is sent as 0, the same value a band that really points
                // at key 0 would send.
                if (vdrPriceListBand.IsNull("lngFKPriceListBandPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKPriceListBandPreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPriceListBandPreviousYear", SqlDbType.Int).Value = vdrPriceListBand.lngFKPriceListBandPreviousYear;
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            // Reached only when no exception occurred, so the result is always true; every failure
            // reaches the caller as the rethrown exception.
            return blnSuccess;
        }

        /// <summary>
        /// Unlike the row overload, only strBandName is tested for null here; every other field is
        /// assigned as it stands.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, PriceListBand vobjPriceListBand, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjPriceListBand.lngPKPriceListBand;
                }
                rcmd.Parameters.Add("@lngFKPriceList", SqlDbType.Int).Value = vobjPriceListBand.lngFKPriceList;
                rcmd.Parameters.Add("@lngFrom", SqlDbType.Int).Value = vobjPriceListBand.lngFrom;
                rcmd.Parameters.Add("@lngTo", SqlDbType.Int).Value = vobjPriceListBand.lngTo;
                rcmd.Parameters.Add("@blnUnlimited", SqlDbType.Bit).Value = vobjPriceListBand.blnUnlimited;
                // A null name is sent as an empty string, which matches what the row overload
                // sends for a DBNull name.
                if (vobjPriceListBand.strBandName == null)
                {
                    rcmd.Parameters.Add("@strBandName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBandName", SqlDbType.NVarChar).Value = vobjPriceListBand.strBandName;
                }
                rcmd.Parameters.Add("@dblValue", SqlDbType.Float).Value = vobjPriceListBand.dblValue;
                rcmd.Parameters.Add("@lngFKPriceListBandPreviousYear", SqlDbType.Int).Value = vobjPriceListBand.lngFKPriceListBandPreviousYear;
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

    }
}
