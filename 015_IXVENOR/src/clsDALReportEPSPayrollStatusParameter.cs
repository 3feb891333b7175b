/*
 * Copies one EPS payroll status record into the parameter collection of a SqlCommand, taking it
 * either from a typed dataset row or from a Lists.Table.ReportEPSPayrollStatus object. Both
 * SetParameter overloads add the same named parameters in one fixed order, with @lngPK added first
 * only for Update. The row overload turns each DBNull column into 0, 0.0, an empty string or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE according to its SQL type. The object overload replaces
 * only null strings and binds numbers and the date as they are held. Neither overload executes the
 * command, and failures leave by exception, so a call that returns always returns true.
 */
using System;

using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so the same instance can serve any number of commands. Each call only appends
    /// to the command it receives.
    /// </summary>
    internal class clsDALReportEPSPayrollStatusParameter
    {
        /// <summary>
        /// Reads the row one column at a time, testing IsNull by column name before touching each
        /// typed property, because a generated typed row throws when such a property is read from a
        /// DBNull column. The fallback follows the SQL type: Int gets 0, Float gets 0.0, NVarChar
        /// gets "" and DateTime gets the shared sentinel.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Set to false only inside the catch blocks, which rethrow, so false is never
            // returned.
            bool blnSuccess = true;

            try
            {
                // Update is the only operation that binds the key. An insert command gets no
                // @lngPK, so its SQL text must not use that name.
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrReportEPSPayrollStatus.lngPKReportEPSPayrollStatus;
                }


                // IsNull looks the column up by name. Renaming a dataset column without changing
                // this string makes the call throw at run time, and the catch passes the exception
                // on.
                if ((vdrReportEPSPayrollStatus.IsNull("lngFKCompany")))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrReportEPSPayrollStatus.lngFKCompany;
                }


                // Example: a row with lngFKUser as DBNull binds @lngFKUser = 0, so a missing user
                // and a stored 0 reach the database the same way.
                if ((vdrReportEPSPayrollStatus.IsNull("lngFKUser")))
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vdrReportEPSPayrollStatus.lngFKUser;
                }


                // NVarChar parameters are added without a size, so SqlClient takes the length from
                // each value. The "" fallback is sent as a zero-length string, not as NULL.
                if ((vdrReportEPSPayrollStatus.IsNull("strCompanyName")))
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strCompanyName;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("strClientNumber")))
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strClientNumber;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("strSection")))
                {
                    rcmd.Parameters.Add("@strSection", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSection", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strSection;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("strEPSStatus")))
                {
                    rcmd.Parameters.Add("@strEPSStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPSStatus", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strEPSStatus;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("lngMonth")))
                {
                    rcmd.Parameters.Add("@lngMonth", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMonth", System.Data.SqlDbType.Int).Value = vdrReportEPSPayrollStatus.lngMonth;
                }


                // SqlDbType.Float corresponds to double in SqlClient, so the fallback is a double
                // zero. For example, a DBNull dblSSPRecoveryYTD binds @dblSSPRecoveryYTD = 0.0,
                // which the database cannot tell apart from a real zero total.
                if ((vdrReportEPSPayrollStatus.IsNull("dblSSPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblSSPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSSPRecoveryYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblSMPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblSMPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSMPRecoveryYTD;
                }


                // Every figure follows the same IsNull-then-default pattern. A column added here
                // needs a matching block in the object overload below, which sends the same
                // parameter names.
                if ((vdrReportEPSPayrollStatus.IsNull("dblSMPCompYTD")))
                {
                    rcmd.Parameters.Add("@dblSMPCompYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPCompYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSMPCompYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblOSPPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblOSPPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblOSPPRecoveryYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblOSPPCompYTD")))
                {
                    rcmd.Parameters.Add("@dblOSPPCompYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPCompYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblOSPPCompYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblASPPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblASPPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblASPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblASPPRecoveryYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblASPPCompYTD")))
                {
                    rcmd.Parameters.Add("@dblASPPCompYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblASPPCompYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblASPPCompYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblSAPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblSAPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSAPRecoveryYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblSAPCompYTD")))
                {
                    rcmd.Parameters.Add("@dblSAPCompYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPCompYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSAPCompYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblCISDeductionsYTD")))
                {
                    rcmd.Parameters.Add("@dblCISDeductionsYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCISDeductionsYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblCISDeductionsYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblNICHolidayYTD")))
                {
                    rcmd.Parameters.Add("@dblNICHolidayYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNICHolidayYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblNICHolidayYTD;
                }


                // The status strings fall back to "" like the other text columns, so a DBNull
                // status arrives as an empty string.
                if ((vdrReportEPSPayrollStatus.IsNull("strRTIStatus")))
                {
                    rcmd.Parameters.Add("@strRTIStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRTIStatus", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strRTIStatus;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("strRTISubmissionType")))
                {
                    rcmd.Parameters.Add("@strRTISubmissionType", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRTISubmissionType", System.Data.SqlDbType.NVarChar).Value = vdrReportEPSPayrollStatus.strRTISubmissionType;
                }


                // The date has no zero fallback. A DBNull dtmEPSInactivityDate binds
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE, the same constant the object overload
                // compares its date against.
                if ((vdrReportEPSPayrollStatus.IsNull("dtmEPSInactivityDate")))
                {
                    rcmd.Parameters.Add("@dtmEPSInactivityDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmEPSInactivityDate", System.Data.SqlDbType.DateTime).Value = vdrReportEPSPayrollStatus.dtmEPSInactivityDate;
                }


                // The SHPP pair is bound after the date, in the same place in both overloads.
                if ((vdrReportEPSPayrollStatus.IsNull("dblSHPPRecoveryYTD")))
                {
                    rcmd.Parameters.Add("@dblSHPPRecoveryYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSHPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSHPPRecoveryYTD;
                }


                if ((vdrReportEPSPayrollStatus.IsNull("dblSHPPCompYTD")))
                {
                    rcmd.Parameters.Add("@dblSHPPCompYTD", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSHPPCompYTD", System.Data.SqlDbType.Float).Value = vdrReportEPSPayrollStatus.dblSHPPCompYTD;
                }


                // A missing previous-year link becomes 0 rather than DBNull, the value the object
                // overload sends when its field is 0.
                if ((vdrReportEPSPayrollStatus.IsNull("lngFKReportEPSPayrollStatusPreviousYear")))
                {
                    rcmd.Parameters.Add("@lngFKReportEPSPayrollStatusPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKReportEPSPayrollStatusPreviousYear", System.Data.SqlDbType.Int).Value = vdrReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException SQEx)
            {
                // Both handlers set the flag and rethrow, so no error is swallowed. Any parameters
                // appended before the failure stay on the command, and the caller must discard or
                // clear them before reusing it.
                blnSuccess = false;
                throw SQEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }
            // Reached only after every parameter has been added, so the value returned is true.
            return blnSuccess;

        }

        /// <summary>
        /// Mirrors the row overload's parameter names, SQL types and order, but reads a plain
        /// object. The numeric and date fields are bound as they stand with no substitution; only
        /// null strings are replaced with "".
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {
                // Same rule as the row overload: the key is added only for Update.
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngPKReportEPSPayrollStatus;
                }


                // Both branches bind lngFKCompany itself, so the value sent always equals the
                // field. A 0 here matches what the row overload sends for a DBNull company.
                if ((vobjReportEPSPayrollStatus.lngFKCompany == 0))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKCompany;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKCompany;
                }


                if ((vobjReportEPSPayrollStatus.lngFKUser == 0))
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKUser;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKUser;
                }


                // Example: a null strCompanyName binds @strCompanyName = "". An empty string
                // already on the object is sent unchanged, so the two cases look the same
                // downstream.
                if ((vobjReportEPSPayrollStatus.strCompanyName == null))
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strCompanyName;
                }


                if ((vobjReportEPSPayrollStatus.strClientNumber == null))
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strClientNumber;
                }


                if ((vobjReportEPSPayrollStatus.strSection == null))
                {
                    rcmd.Parameters.Add("@strSection", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSection", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strSection;
                }


                if ((vobjReportEPSPayrollStatus.strEPSStatus == null))
                {
                    rcmd.Parameters.Add("@strEPSStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEPSStatus", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strEPSStatus;
                }


                // lngMonth is sent as held, 0 included. That 0 is also what the row overload uses
                // when the month column is DBNull.
                if ((vobjReportEPSPayrollStatus.lngMonth == 0))
                {
                    rcmd.Parameters.Add("@lngMonth", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngMonth;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMonth", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngMonth;
                }


                // Each double is compared with 0 and then bound unchanged in either branch. A
                // field of 2.5 sends 2.5, and a field of 0 sends 0, which is also the row
                // overload's fallback for DBNull.
                if ((vobjReportEPSPayrollStatus.dblSSPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSSPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSSPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSSPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblSMPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSMPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSMPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSMPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblSMPCompYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSMPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSMPCompYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSMPCompYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblOSPPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblOSPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblOSPPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblOSPPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblOSPPCompYTD == 0))
                {
                    rcmd.Parameters.Add("@dblOSPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblOSPPCompYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblOSPPCompYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblASPPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblASPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblASPPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblASPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblASPPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblASPPCompYTD == 0))
                {
                    rcmd.Parameters.Add("@dblASPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblASPPCompYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblASPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblASPPCompYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblSAPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSAPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSAPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSAPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblSAPCompYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSAPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSAPCompYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSAPCompYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblCISDeductionsYTD == 0))
                {
                    rcmd.Parameters.Add("@dblCISDeductionsYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblCISDeductionsYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCISDeductionsYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblCISDeductionsYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblNICHolidayYTD == 0))
                {
                    rcmd.Parameters.Add("@dblNICHolidayYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblNICHolidayYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNICHolidayYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblNICHolidayYTD;
                }


                // The RTI strings follow the same null-to-"" rule as the other text fields.
                if ((vobjReportEPSPayrollStatus.strRTIStatus == null))
                {
                    rcmd.Parameters.Add("@strRTIStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRTIStatus", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strRTIStatus;
                }


                if ((vobjReportEPSPayrollStatus.strRTISubmissionType == null))
                {
                    rcmd.Parameters.Add("@strRTISubmissionType", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRTISubmissionType", System.Data.SqlDbType.NVarChar).Value = vobjReportEPSPayrollStatus.strRTISubmissionType;
                }


                // The date is bound as held, whichever branch runs. When it equals
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE, it is the same value the row overload
                // sends for a DBNull inactivity date.
                if ((vobjReportEPSPayrollStatus.dtmEPSInactivityDate == clsDefaultColumnValues.dtm_DEFAULT_VALUE))
                {
                    rcmd.Parameters.Add("@dtmEPSInactivityDate", System.Data.SqlDbType.DateTime).Value = vobjReportEPSPayrollStatus.dtmEPSInactivityDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmEPSInactivityDate", System.Data.SqlDbType.DateTime).Value = vobjReportEPSPayrollStatus.dtmEPSInactivityDate;
                }


                if ((vobjReportEPSPayrollStatus.dblSHPPRecoveryYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSHPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSHPPRecoveryYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSHPPRecoveryYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSHPPRecoveryYTD;
                }


                if ((vobjReportEPSPayrollStatus.dblSHPPCompYTD == 0))
                {
                    rcmd.Parameters.Add("@dblSHPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSHPPCompYTD;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSHPPCompYTD", System.Data.SqlDbType.Float).Value = vobjReportEPSPayrollStatus.dblSHPPCompYTD;
                }


                // The previous-year key is bound as held. A 0 here lines up with the row
                // overload's substitute for a null link.
                if ((vobjReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear == 0))
                {
                    rcmd.Parameters.Add("@lngFKReportEPSPayrollStatusPreviousYear", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKReportEPSPayrollStatusPreviousYear", System.Data.SqlDbType.Int).Value = vobjReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException SQEx)
            {
                // Rethrows like the row overload, so callers see failures as exceptions.
                // Parameters added before the failure remain on rcmd.
                blnSuccess = false;
                throw SQEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }
            // Always true when reached.
            return blnSuccess;

        }

    }
}
