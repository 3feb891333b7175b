/*
 * Fills a stored-procedure SqlCommand with one typed parameter per column of a PortalPaySAP data
 * row, so the caller can then attach a connection and execute it. The caller passes the command by
 * reference along with the operation. An Update first adds the row key as @lngPK, and every other
 * column parameter is added on every call. Null columns are replaced by fixed fallback values, so
 * the command always carries the same set of non-key parameters whatever the row holds.
 */
#region

using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using IxneRex.Datasets.Standard;

#endregion

// <summary>
//      File:       DALPortalPaySAPParameter.cs
//      Version:    1.0
//      Date:       13 May 2011
// </summary>
namespace IxneRex
{
    /// <summary>
    /// This class provides params for the passed dataset's column
    /// </summary>
    internal class clsDALPortalPaySAPParameter
    {
        /// <summary>
        /// This method sets and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vdrPortalPaySAP">PortalPaySAP data row</param>
        /// <param name="rcmd">ref parameter for the Ref command object </param>
        /// <param name="venmSQLOperation">CRUD operation</param>
        /// <returns>True or False</returns>
        public bool SetParameter(
            ref SqlCommand rcmd, dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // The flag starts true and is only set false in the catch blocks, which then rethrow,
            // so a caller sees either true or an exception.
            bool blnSuccess = true;

            try
            {
                // Only Update adds @lngPK. For Insert or any other operation the command gets no
                // key parameter, so the stored procedure it is paired with must not require one.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add(
                        "@lngPK", SqlDbType.Int).Value = vdrPortalPaySAP.lngWPKPaySAP;
                }

                // The DBNull test by column name comes before reading the typed property, because
                // a typed DataSet row property throws when its column holds DBNull. For example, a
                // row whose lngWFKPay is null sends @lngWFKPay = 0.
                if (!vdrPortalPaySAP.IsNull("lngWFKPay"))
                {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = vdrPortalPaySAP.lngWFKPay;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = 0;
                }
                if (!vdrPortalPaySAP.IsNull("lngFKPay"))
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPortalPaySAP.lngFKPay;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
                }
                // Null dates fall back to the shared clsDefaultColumnValues.dtm_DEFAULT_VALUE
                // rather than DBNull, so the database receives that value wherever a date was
                // absent.
                if (!vdrPortalPaySAP.IsNull("dtmSAPStartDate"))
                {
                    rcmd.Parameters.Add("@dtmSAPStartDate", SqlDbType.DateTime).Value = vdrPortalPaySAP.dtmSAPStartDate;
                }
                else
                {
                    rcmd.Parameters.Add(
                        "@dtmSAPStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                if (!vdrPortalPaySAP.IsNull("dtmSAPEndDate"))
                {
                    rcmd.Parameters.Add("@dtmSAPEndDate", SqlDbType.DateTime).Value = vdrPortalPaySAP.dtmSAPEndDate;
                }
                else
                {
                    rcmd.Parameters.Add(
                        "@dtmSAPEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                // The fallback is 0d so the boxed value is a double, matching SqlDbType.Float.
                if (!vdrPortalPaySAP.IsNull("dblSAPAmount"))
                {
                    rcmd.Parameters.Add("@dblSAPAmount", SqlDbType.Float).Value = vdrPortalPaySAP.dblSAPAmount;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPAmount", SqlDbType.Float).Value = 0d;
                }
                // Null bit columns become false, so a missing flag and an explicit false reach the
                // database the same way.
                if (!vdrPortalPaySAP.IsNull("blnSAPNotDue"))
                {
                    rcmd.Parameters.Add("@blnSAPNotDue", SqlDbType.Bit).Value = vdrPortalPaySAP.blnSAPNotDue;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSAPNotDue", SqlDbType.Bit).Value = false;
                }
                // No size is set on this VarChar parameter, so SqlClient infers the size from the
                // string value supplied.
                if (!vdrPortalPaySAP.IsNull("strSAPNotDueReason"))
                {
                    rcmd.Parameters.Add("@strSAPNotDueReason", SqlDbType.VarChar).Value = vdrPortalPaySAP.strSAPNotDueReason;
                }
                else
                {
                    rcmd.Parameters.Add("@strSAPNotDueReason", SqlDbType.VarChar).Value = "";
                }
                if (!vdrPortalPaySAP.IsNull("dblBFKITDays"))
                {
                    rcmd.Parameters.Add("@dblBFKITDays", SqlDbType.Float).Value = vdrPortalPaySAP.dblBFKITDays;
                }
                else
                {
                    rcmd.Parameters.Add("@dblBFKITDays", SqlDbType.Float).Value = 0d;
                }
                if (!vdrPortalPaySAP.IsNull("dblKITDays"))
                {
                    rcmd.Parameters.Add("@dblKITDays", SqlDbType.Float).Value = vdrPortalPaySAP.dblKITDays;
                }
                else
                {
                    rcmd.Parameters.Add("@dblKITDays", SqlDbType.Float).Value = 0d;
                }
                if (!vdrPortalPaySAP.IsNull("lngWeekNo"))
                {
                    rcmd.Parameters.Add("@lngWeekNo", SqlDbType.Int).Value = vdrPortalPaySAP.lngWeekNo;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWeekNo", SqlDbType.Int).Value = 0;
                }
                if (!vdrPortalPaySAP.IsNull("blnFirstSixWeeks"))
                {
                    rcmd.Parameters.Add("@blnFirstSixWeeks", SqlDbType.Bit).Value = vdrPortalPaySAP.blnFirstSixWeeks;
                }
                else
                {
                    rcmd.Parameters.Add("@blnFirstSixWeeks", SqlDbType.Bit).Value = false;
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            // Reached only when every parameter was added without an exception, so the value
            // returned here is always true.
            return blnSuccess;
        }
    }
}
