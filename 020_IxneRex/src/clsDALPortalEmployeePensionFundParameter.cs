/*
 * Copies one row of the portal employee pension-fund dataset into the parameters of a
 * stored-procedure command, for an insert or an update. The caller creates the SqlCommand and
 * passes it in with the row and the operation, then runs the command itself. This class only adds
 * parameters; it does not open a connection or execute anything. Each column is checked with
 * IsNull, and a null is replaced by a fixed default (0, an empty string, false or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE). As a result, none of the parameters it adds holds
 * DBNull. Only an update adds the @lngWPK key parameter.
 */
using System;
using System.Data;
using System.Data.SqlClient;

using IxneRex.Datasets.Standard;


namespace IxneRex
{
    internal class clsDALPortalEmployeePensionFundParameter
    {
        /// <summary>
        /// Appends one parameter per column to rcmd.Parameters: 27 for an insert and 28 for an
        /// update. Calling it twice on the same command would add every name twice, so each command
        /// takes one call. The names must match the stored procedure's parameter names. With
        /// CommandType.StoredProcedure, SqlClient passes parameters by name, so the order of the
        /// Add calls below does not affect binding.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPortalEmployeePensionFund.tblPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Only the catch blocks set this to false, and each of them rethrows. So whenever the
            // method returns normally, it returns true.
            bool _Result = true;

            try
            {
                // The key is read from lngWPKPortalEmployeePensionFund without an IsNull check, so
                // a row sent for update must have that column set. Insert commands get no @lngWPK
                // at all.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalEmployeePensionFund.lngWPKPortalEmployeePensionFund;
                }

                // Each column follows the same pattern: test IsNull first and only read the typed
                // property when a value is present. For example, a row whose
                // lngPKPortalEmployeePensionFund is null sends @lngPKPortalEmployeePensionFund =
                // 0, while a row holding 7 sends 7.
                if (vdrPortalEmployeePensionFund.IsNull("lngPKPortalEmployeePensionFund"))
                {
                    // A null key and a stored 0 reach the procedure as the same value, so the
                    // procedure cannot tell them apart.
                    rcmd.Parameters.Add("@lngPKPortalEmployeePensionFund", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKPortalEmployeePensionFund", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngPKPortalEmployeePensionFund;
                }

                // Both lngWFKEmployee and lngFKEmployee are sent as separate Int parameters, each
                // falling back to 0 on its own.
                if (vdrPortalEmployeePensionFund.IsNull("lngWFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngWFKEmployee", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKEmployee", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngWFKEmployee;
                }

                if (vdrPortalEmployeePensionFund.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngFKEmployee;
                }

                if (vdrPortalEmployeePensionFund.IsNull("lngWFKPensionFund"))
                {
                    rcmd.Parameters.Add("@lngWFKPensionFund", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKPensionFund", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngWFKPensionFund;
                }

                // A null string becomes "" rather than DBNull. No size is given for NVarChar, so
                // SqlClient infers it from the length of the value it is assigned.
                if (vdrPortalEmployeePensionFund.IsNull("strEmployeeSchemeRef"))
                {
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", SqlDbType.NVarChar).Value = vdrPortalEmployeePensionFund.strEmployeeSchemeRef;
                }

                // Float parameters carry the row's double values unchanged. A null becomes 0, so
                // an empty value and a real zero arrive the same way.
                if (vdrPortalEmployeePensionFund.IsNull("dblMPEE"))
                {
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblMPEE;
                }

                if (vdrPortalEmployeePensionFund.IsNull("dblMPER"))
                {
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblMPER;
                }

                // Bit flags default to false when the column is null. For example, a null
                // blnMainPension is sent as false, exactly as an explicit false would be.
                if (vdrPortalEmployeePensionFund.IsNull("blnMainPension"))
                {
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnMainPension;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnEmployeePercentage"))
                {
                    rcmd.Parameters.Add("@blnEmployeePercentage", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnEmployeePercentage", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnEmployeePercentage;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnEmployerPercentage"))
                {
                    rcmd.Parameters.Add("@blnEmployerPercentage", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnEmployerPercentage", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnEmployerPercentage;
                }

                // The employee and employer percentages, dblEePercent and dblErPercent, default to
                // 0 independently of the blnEmployeePercentage and blnEmployerPercentage flags
                // above. No cross-check is made between a flag and its value.
                if (vdrPortalEmployeePensionFund.IsNull("dblEePercent"))
                {
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblEePercent;
                }

                if (vdrPortalEmployeePensionFund.IsNull("dblErPercent"))
                {
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblErPercent;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnLimits"))
                {
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnLimits;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnEmployerPaysEeNiRebate"))
                {
                    rcmd.Parameters.Add("@blnEmployerPaysEeNiRebate", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnEmployerPaysEeNiRebate", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnEmployerPaysEeNiRebate;
                }

                // lngPenNo follows the integer pattern: 0 when null, otherwise the stored number.
                if (vdrPortalEmployeePensionFund.IsNull("lngPenNo"))
                {
                    rcmd.Parameters.Add("@lngPenNo", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPenNo", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngPenNo;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnOptedOut"))
                {
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnOptedOut;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnAEPension"))
                {
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnAEPension;
                }

                // A null end date is sent as the shared clsDefaultColumnValues.dtm_DEFAULT_VALUE
                // instead of DBNull. SqlDbType.DateTime only accepts dates from 1753 onward, so
                // both that default and any stored date must fall within that range, or the
                // command fails when it runs.
                if (vdrPortalEmployeePensionFund.IsNull("dtmPensionEndDate"))
                {
                    rcmd.Parameters.Add("@dtmPensionEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPensionEndDate", SqlDbType.DateTime).Value = vdrPortalEmployeePensionFund.dtmPensionEndDate;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnEeAVCPercentage"))
                {
                    rcmd.Parameters.Add("@blnEeAVCPercentage", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnEeAVCPercentage", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnEeAVCPercentage;
                }


                // The AVC values dblEmpAVCValue and dblEEPerAVCValue are sent as Float, each
                // defaulting to 0 independently of the blnEeAVCPercentage flag.
                if (vdrPortalEmployeePensionFund.IsNull("dblEmpAVCValue"))
                {
                    rcmd.Parameters.Add("@dblEmpAVCValue", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEmpAVCValue", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblEmpAVCValue;
                }

                if (vdrPortalEmployeePensionFund.IsNull("dblEEPerAVCValue"))
                {
                    rcmd.Parameters.Add("@dblEEPerAVCValue", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEEPerAVCValue", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblEEPerAVCValue;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnDBTransitionalPeriod"))
                {
                    rcmd.Parameters.Add("@blnDBTransitionalPeriod", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDBTransitionalPeriod", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnDBTransitionalPeriod;
                }

                if (vdrPortalEmployeePensionFund.IsNull("blnSalaryExchange"))
                {
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).Value = vdrPortalEmployeePensionFund.blnSalaryExchange;
                }

                // dblErNICReinvestment is a Float that defaults to 0 like the other numeric
                // columns.
                if (vdrPortalEmployeePensionFund.IsNull("dblErNICReinvestment"))
                {
                    rcmd.Parameters.Add("@dblErNICReinvestment", SqlDbType.Float).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblErNICReinvestment", SqlDbType.Float).Value = vdrPortalEmployeePensionFund.dblErNICReinvestment;
                }

                // lngOptIn is sent as an Int with 0 for null. Any meaning of particular values
                // belongs to the procedure and its callers.
                if (vdrPortalEmployeePensionFund.IsNull("lngOptIn"))
                {
                    rcmd.Parameters.Add("@lngOptIn", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngOptIn", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngOptIn;
                }

                // These two remaining foreign-key style columns, lngWFKAEGroup and
                // lngWFKPaymentSource, also fall back to 0, matching the other key columns.
                if (vdrPortalEmployeePensionFund.IsNull("lngWFKAEGroup"))
                {
                    rcmd.Parameters.Add("@lngWFKAEGroup", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKAEGroup", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngWFKAEGroup;
                }

                if (vdrPortalEmployeePensionFund.IsNull("lngWFKPaymentSource"))
                {
                    rcmd.Parameters.Add("@lngWFKPaymentSource", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKPaymentSource", SqlDbType.Int).Value = vdrPortalEmployeePensionFund.lngWFKPaymentSource;
                }
            }
            catch (SqlException)
            {
                // Both catch blocks use a bare throw, which keeps the original stack trace.
                // SqlException derives from Exception, so the two blocks behave the same way.
                _Result = false;
                throw;
            }
            catch (Exception)
            {
                _Result = false;
                throw;
            }

            // Reached only when every Add above succeeded, so the value here is true.
            return _Result;
        }
    }
}
