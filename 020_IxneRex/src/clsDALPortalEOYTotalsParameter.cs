/*
 * Fills a SqlCommand's parameter collection from one PortalEOYTotals data row so the caller can
 * run an insert or update with it. Besides the row, the only input is the operation. An update
 * gets the 64-bit row key as @lngWPK first, and then every call adds the same 36 column parameters
 * in a fixed order. Each column is tested for null by name and, when null, is sent as a type
 * default instead of DBNull: 0 for integers, 0.00 for floats, false for bits and an empty string
 * for text. The command is changed in place, and nothing is executed here.
 */
using System;

namespace IxneRex
{
    /// <summary>
    /// Holds no state, so one instance can fill any number of commands; each call works only on the
    /// command it is given.
    /// </summary>
    internal class clsDALPortalEOYTotalsParameter
    {
        /// <summary>
        /// rcmd is passed by ref but never reassigned; only its Parameters collection grows.
        /// Parameters are appended rather than replaced, so filling the same command twice leaves
        /// two entries for each name.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsRow vdrPortalEOYTotals,
            clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Never set to false on a path that returns, so the result is true whenever the method
            // returns normally; failures surface only as exceptions.
            bool bnlnResult = true;

            try
            {
                // Compared against Update only; Insert and any other value skip the key, so the
                // column parameters alone describe a new row.
                if (venmSQLOperation == IxneRex.clsEnum.enmSQLOperation.Update)
                {
                    // Sent as BigInt, the only 64-bit parameter; the other integer columns below
                    // go as 32-bit Int.
                    rcmd.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vdrPortalEOYTotals.lngWPKPortalEOYTotals;
                }

                // Nulls are detected with the row's IsNull by column name, so each name string
                // must match a column of the table; the typed property is read only when the
                // column holds a value.
                if (vdrPortalEOYTotals.IsNull("lngPKPortalEOYTotals"))
                {
                    rcmd.Parameters.Add("@lngPKPortalEOYTotals", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKPortalEOYTotals", System.Data.SqlDbType.Int).Value = vdrPortalEOYTotals.lngPKPortalEOYTotals;
                }

                // Both company columns default to 0 when null; with a null lngWFKCompany and an
                // lngFKCompany of 12, the command gets @lngWFKCompany = 0 and @lngFKCompany = 12.
                if (vdrPortalEOYTotals.IsNull("lngWFKCompany"))
                {
                    rcmd.Parameters.Add("@lngWFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngWFKCompany", System.Data.SqlDbType.Int).Value = vdrPortalEOYTotals.lngWFKCompany;
                }

                // lngFKCompany is checked separately from lngWFKCompany, so either can be null
                // without affecting the other.
                if (vdrPortalEOYTotals.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrPortalEOYTotals.lngFKCompany;
                }

                // A missing tax year or month number goes out as 0 rather than NULL; a row with
                // lngTaxYear null and lngMonthNumber 3 gives @lngTaxYear = 0 and @lngMonthNumber =
                // 3.
                if (vdrPortalEOYTotals.IsNull("lngTaxYear"))
                {
                    rcmd.Parameters.Add("@lngTaxYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngTaxYear", System.Data.SqlDbType.Int).Value = vdrPortalEOYTotals.lngTaxYear;
                }

                // The month number is not range-checked here; whatever integer the row holds is
                // passed through unchanged.
                if (vdrPortalEOYTotals.IsNull("lngMonthNumber"))
                {
                    rcmd.Parameters.Add("@lngMonthNumber", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMonthNumber", System.Data.SqlDbType.Int).Value = vdrPortalEOYTotals.lngMonthNumber;
                }

                // Amount parameters from here on use SqlDbType.Float, which maps to a C# double;
                // the 0.00 default is a double literal of that type.
                if (vdrPortalEOYTotals.IsNull("dblTaxFunding"))
                {
                    rcmd.Parameters.Add("@dblTaxFunding", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblTaxFunding", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblTaxFunding;
                }

                // Each amount is handled on its own, so nulls in some columns and values in others
                // mix freely: a null dblSAPSMPSPPSSPFunding beside a dblTaxFunding of 250.5 sends
                // 0.00 and 250.5.
                if (vdrPortalEOYTotals.IsNull("dblSAPSMPSPPSSPFunding"))
                {
                    rcmd.Parameters.Add("@dblSAPSMPSPPSSPFunding", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPSMPSPPSSPFunding", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSAPSMPSPPSSPFunding;
                }

                if (vdrPortalEOYTotals.IsNull("dblCISDeductions"))
                {
                    rcmd.Parameters.Add("@dblCISDeductions", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCISDeductions", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblCISDeductions;
                }

                if (vdrPortalEOYTotals.IsNull("dblSubContractorPayments"))
                {
                    rcmd.Parameters.Add("@dblSubContractorPayments", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSubContractorPayments", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSubContractorPayments;
                }

                if (vdrPortalEOYTotals.IsNull("dblIRPayments"))
                {
                    rcmd.Parameters.Add("@dblIRPayments", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblIRPayments", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblIRPayments;
                }

                if (vdrPortalEOYTotals.IsNull("dblSSPRecovery"))
                {
                    rcmd.Parameters.Add("@dblSSPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSSPRecovery;
                }

                if (vdrPortalEOYTotals.IsNull("dblSMPRecovery"))
                {
                    rcmd.Parameters.Add("@dblSMPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSMPRecovery;
                }

                if (vdrPortalEOYTotals.IsNull("dblSMPNIComp"))
                {
                    rcmd.Parameters.Add("@dblSMPNIComp", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSMPNIComp", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSMPNIComp;
                }

                if (vdrPortalEOYTotals.IsNull("dblSPPRecovery"))
                {
                    rcmd.Parameters.Add("@dblSPPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSPPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSPPRecovery;
                }

                if (vdrPortalEOYTotals.IsNull("dblSPPNIComp"))
                {
                    rcmd.Parameters.Add("@dblSPPNIComp", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSPPNIComp", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSPPNIComp;
                }

                if (vdrPortalEOYTotals.IsNull("dblSAPRecovery"))
                {
                    rcmd.Parameters.Add("@dblSAPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSAPRecovery;
                }

                if (vdrPortalEOYTotals.IsNull("dblSAPNIComp"))
                {
                    rcmd.Parameters.Add("@dblSAPNIComp", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSAPNIComp", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblSAPNIComp;
                }

                // dblCalculatedIRReturns is not computed here; like every other amount, it is
                // copied from the row, or sent as 0.00 when null.
                if (vdrPortalEOYTotals.IsNull("dblCalculatedIRReturns"))
                {
                    rcmd.Parameters.Add("@dblCalculatedIRReturns", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCalculatedIRReturns", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblCalculatedIRReturns;
                }

                // Bit parameters take the C# bool directly; a null flag is sent as false, so the
                // procedure sees a null flag and a false flag the same way.
                if (vdrPortalEOYTotals.IsNull("blnAlreadySentByBACS"))
                {
                    rcmd.Parameters.Add("@blnAlreadySentByBACS", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnAlreadySentByBACS", System.Data.SqlDbType.Bit).Value = vdrPortalEOYTotals.blnAlreadySentByBACS;
                }

                // NVarChar parameters are added without a size, so SqlClient sizes each one from
                // the value assigned; a null text column becomes an empty string of length 0.
                if (vdrPortalEOYTotals.IsNull("strCISMRCorrelationID"))
                {
                    rcmd.Parameters.Add("@strCISMRCorrelationID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISMRCorrelationID", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strCISMRCorrelationID;
                }

                if (vdrPortalEOYTotals.IsNull("strCISMRStatus"))
                {
                    rcmd.Parameters.Add("@strCISMRStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISMRStatus", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strCISMRStatus;
                }

                if (vdrPortalEOYTotals.IsNull("strCISMRError"))
                {
                    rcmd.Parameters.Add("@strCISMRError", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISMRError", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strCISMRError;
                }

                // These three amounts follow the same null-to-0.00 rule as the earlier block;
                // parameters sit in the collection in the order they are added here.
                if (vdrPortalEOYTotals.IsNull("dblOverpaymentWithheld"))
                {
                    rcmd.Parameters.Add("@dblOverpaymentWithheld", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOverpaymentWithheld", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblOverpaymentWithheld;
                }

                if (vdrPortalEOYTotals.IsNull("dblOSPPRecovery"))
                {
                    rcmd.Parameters.Add("@dblOSPPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblOSPPRecovery;
                }

                // Compensation and recovery amounts are separate columns and separate parameters;
                // nothing here sums them or checks them against each other.
                if (vdrPortalEOYTotals.IsNull("dblOSPPCompensation"))
                {
                    rcmd.Parameters.Add("@dblOSPPCompensation", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOSPPCompensation", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblOSPPCompensation;
                }

                // A null error text is sent as an empty string, so an empty value and a missing
                // one look the same to the procedure.
                if (vdrPortalEOYTotals.IsNull("strRTIError"))
                {
                    rcmd.Parameters.Add("@strRTIError", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRTIError", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strRTIError;
                }

                if (vdrPortalEOYTotals.IsNull("dblNICHoliday"))
                {
                    rcmd.Parameters.Add("@dblNICHoliday", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNICHoliday", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblNICHoliday;
                }

                // The two note columns default to an empty string independently of each other.
                if (vdrPortalEOYTotals.IsNull("strNotes"))
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNotes", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strNotes;
                }

                if (vdrPortalEOYTotals.IsNull("strNotes2"))
                {
                    rcmd.Parameters.Add("@strNotes2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNotes2", System.Data.SqlDbType.NVarChar).Value = vdrPortalEOYTotals.strNotes2;
                }

                // This second bit flag falls back to false when null, like blnAlreadySentByBACS.
                if (vdrPortalEOYTotals.IsNull("blnP32ReportRun"))
                {
                    rcmd.Parameters.Add("@blnP32ReportRun", System.Data.SqlDbType.Bit).Value = false;
                }
                else
                {
                    rcmd.Parameters.Add("@blnP32ReportRun", System.Data.SqlDbType.Bit).Value = vdrPortalEOYTotals.blnP32ReportRun;
                }

                // The closing six amounts all use the null-to-0.00 rule and add no other
                // condition.
                if (vdrPortalEOYTotals.IsNull("dblEmploymentAllowance"))
                {
                    rcmd.Parameters.Add("@dblEmploymentAllowance", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEmploymentAllowance", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblEmploymentAllowance;
                }

                if (vdrPortalEOYTotals.IsNull("dblCreditFromEmpAllow"))
                {
                    rcmd.Parameters.Add("@dblCreditFromEmpAllow", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCreditFromEmpAllow", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblCreditFromEmpAllow;
                }

                if (vdrPortalEOYTotals.IsNull("dblShPPRecovery"))
                {
                    rcmd.Parameters.Add("@dblShPPRecovery", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblShPPRecovery", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblShPPRecovery;
                }

                if (vdrPortalEOYTotals.IsNull("dblShPPCompensation"))
                {
                    rcmd.Parameters.Add("@dblShPPCompensation", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblShPPCompensation", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblShPPCompensation;
                }

                // No check ties dblEmpAllowanceDue to dblEmploymentAllowance or
                // dblCFEmpAllowanceTaken; each value is copied as it is.
                if (vdrPortalEOYTotals.IsNull("dblEmpAllowanceDue"))
                {
                    rcmd.Parameters.Add("@dblEmpAllowanceDue", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEmpAllowanceDue", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblEmpAllowanceDue;
                }

                // This is the last parameter added; a new column in the table needs its own null
                // check and Add here, or no parameter is sent for it.
                if (vdrPortalEOYTotals.IsNull("dblCFEmpAllowanceTaken"))
                {
                    rcmd.Parameters.Add("@dblCFEmpAllowanceTaken", System.Data.SqlDbType.Float).Value = 0.00;
                }
                else
                {
                    rcmd.Parameters.Add("@dblCFEmpAllowanceTaken", System.Data.SqlDbType.Float).Value = vdrPortalEOYTotals.dblCFEmpAllowanceTaken;
                }

            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                // Both catch blocks rethrow, so any exception from Parameters.Add or from reading
                // the row reaches the caller with its type unchanged.
                bnlnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                bnlnResult = false;
                throw enlStandard;
            }

            // Reached only after every parameter has been added, so the value here is always true.
            return bnlnResult;
        }
    }
}
