/*
 * Copies one pay holiday row from a typed dataset into the parameters of a SQL Server command
 * before the command is run. SetParameter adds one parameter per column and tests each column for
 * database null first, so null columns are sent as fixed defaults (zero, false or a shared default
 * date) rather than as DBNull. The key parameter is added only for updates, so an insert command
 * gets one parameter fewer. The command is passed by reference and changed in place; the method
 * itself runs no SQL.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Data.Common;
using System.Data.SqlClient;
///Details: Portal Pay Holiday Parameter Object 
namespace IxneRex {
    /// <summary>
    /// Has no fields, so SetParameter depends only on its arguments and can fill one command per
    /// row.
    /// </summary>
    internal class clsDALPortalPayHolidayParameter {
        #region Parameters
        /// <summary>
        /// Set the values for the Database Parameters
        /// </summary>
        /// <param name="rcmd">The SQL command object</param>
        /// <param name="vdrPortalPayHoliday">The Portal Pay Holiday row</param>
        /// <param name="venmSQLOperation">The SQL operation</param>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstPortalPayHoliday.tblPortalPayHolidayRow vdrPortalPayHoliday, clsEnum.enmSQLOperation venmSQLOperation) {
            // Stays true unless a catch block runs, and both catch blocks rethrow, so a caller
            // that gets a return value always gets true; failures reach the caller as exceptions.
            bool blnSuccess = true;

            try {

                // @lngPK
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.BigInt).Value = vdrPortalPayHoliday.lngWPKPayHoliday;
                }


                // @lngWFKPay
                if (vdrPortalPayHoliday.IsNull("lngWFKPay")) {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngWFKPay", SqlDbType.Int).Value = vdrPortalPayHoliday.lngWFKPay;
                }

                // @lngFKPay
                if (vdrPortalPayHoliday.IsNull("lngFKPay")) {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPortalPayHoliday.lngFKPay;
                }

                // @dtmStartDate
                if (vdrPortalPayHoliday.IsNull("dtmStartDate")) {
                    rcmd.Parameters.Add("@dtmStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                } else {
                    rcmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vdrPortalPayHoliday.dtmStartDate;
                }
                // @dtmEndDate
                if (vdrPortalPayHoliday.IsNull("dtmEndDate")) {
                    rcmd.Parameters.Add("@dtmEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                } else {
                    rcmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = vdrPortalPayHoliday.dtmEndDate;
                }

                // @blnHolidayHours
                if (vdrPortalPayHoliday.IsNull("blnHolidayHours")) {
                    rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = vdrPortalPayHoliday.blnHolidayHours;
                }
                // @dblHolsAllowance
                if (vdrPortalPayHoliday.IsNull("dblHolsAllowance")) {
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolsAllowance;
                }
                // @dblHolidayTaken
                if (vdrPortalPayHoliday.IsNull("dblHolidayTaken")) {
                    rcmd.Parameters.Add("@dblHolidayTaken", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolidayTaken", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolidayTaken;
                }
                // @dblHolidayGPPer
                if (vdrPortalPayHoliday.IsNull("dblHolidayGPPer")) {
                    rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolidayGPPer;
                }


                // @dblHolidayPayCreditsTaken
                if (vdrPortalPayHoliday.IsNull("dblHolidayPayCreditsTaken")) {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsTaken", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolidayPayCreditsTaken;
                }
                // @dblBRHolidayPayCreditsAccrued

                if (vdrPortalPayHoliday.IsNull("dblBRHolidayPayCreditsAccrued")) {
                    rcmd.Parameters.Add("@dblBRHolidayPayCreditsAccrued", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblBRHolidayPayCreditsAccrued", SqlDbType.Float).Value = vdrPortalPayHoliday.dblBRHolidayPayCreditsAccrued;
                }
                // @dblBFHolidayPayCreditsTaken

                if (vdrPortalPayHoliday.IsNull("dblBFHolidayPayCreditsTaken")) {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsTaken", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblBFHolidayPayCreditsTaken", SqlDbType.Float).Value = vdrPortalPayHoliday.dblBFHolidayPayCreditsTaken;
                }
                // @dblHolidayPayCreditsAccruedThisPeriod
                if (vdrPortalPayHoliday.IsNull("dblHolidayPayCreditsAccruedThisPeriod")) {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsAccruedThisPeriod", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolidayPayCreditsAccruedThisPeriod", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolidayPayCreditsAccruedThisPeriod;
                }
                // @dblHolidayCreditsAdjustment
                if (vdrPortalPayHoliday.IsNull("dblHolidayCreditsAdjustment")) {
                    rcmd.Parameters.Add("@dblHolidayCreditsAdjustment", SqlDbType.Float).Value = 0.0D;
                } else {
                    rcmd.Parameters.Add("@dblHolidayCreditsAdjustment", SqlDbType.Float).Value = vdrPortalPayHoliday.dblHolidayCreditsAdjustment;
                }

                // @blnReleaseHolCreds
                if (vdrPortalPayHoliday.IsNull("blnReleaseHolCreds")) {
                    rcmd.Parameters.Add("@blnReleaseHolCreds", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnReleaseHolCreds", SqlDbType.Bit).Value = vdrPortalPayHoliday.blnReleaseHolCreds;
                }
            } catch (SqlException exc) {
                blnSuccess = false;
                throw exc;
            } catch (Exception exc) {
                blnSuccess = false;
                throw exc;
            }

            // Reached only when every column was read and added without an exception.
            return blnSuccess;
        }
        #endregion
    }
}
