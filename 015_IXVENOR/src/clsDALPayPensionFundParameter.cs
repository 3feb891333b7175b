/*
 * Copies one pension-fund entry of a pay record into the parameters of a caller-supplied
 * SqlCommand, from either a typed tblPayPensionFund row or a PayPensionFund object. Both overloads
 * add the same 29 named parameters in the same order, with @lngPK added first only when the
 * operation is Update. The SQL the caller runs must therefore reference @lngPK only for updates.
 * No parameter is ever given DBNull: a missing integer becomes 0, a missing float 0, a missing bit
 * false and a missing string an empty string. The caller builds the command, calls one overload
 * once and then executes it, and the command is the only state either overload changes.
 */
namespace IXVENOR
{
    using System;
    using System.Data.SqlClient;
    using static IXVENOR.Datasets.Standard.dstPayPensionFund;
    using IXVENOR.Lists.Table;

    /// <summary>
    /// Holds no fields, so one instance can fill any number of commands, and calls share nothing
    /// but the command each is handed.
    /// </summary>
    internal class clsDALPayPensionFundParameter
    {
        /// <summary>
        /// Reads each column of the typed row by name with IsNull before touching its typed
        /// property, so the typed property is only read when the column holds a value. Parameters
        /// are appended to rcmd.Parameters and never replaced, so the command passed in should not
        /// already carry these names. The command object itself is never reassigned.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, tblPayPensionFundRow vdrPayPensionFund, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnReturn = true;
            try
            {

                // Only an Update carries the key. For Insert or any other enmSQLOperation value,
                // @lngPK is absent, so SQL that names it has no value to bind. Example: an Update
                // of a row whose lngPKPayPensionFund is 42 yields @lngPK = 42 and 30 parameters in
                // all, while an Insert of the same row yields 29.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngPKPayPensionFund;

                // IsNull takes the column name as a string, so a name the table does not have
                // makes DataRow.IsNull throw rather than return true, and that exception lands in
                // the general catch below. A DBNull pay key is sent as 0, so the command cannot
                // tell a missing key from a key of 0.
                if(vdrPayPensionFund.IsNull("lngFKPay") != true)
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKPay;
                else
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;

                if (vdrPayPensionFund.IsNull("lngFKPensionFund") != true)
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKPensionFund;
                else
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = 0;

                // Every integer key and lookup column follows the same pattern: its own value when
                // present, otherwise 0. Example: a row with lngFKPensionFund = 3 and a DBNull
                // lngFKLUPensionSchemeType sends @lngFKPensionFund = 3 and
                // @lngFKLUPensionSchemeType = 0.
                if (vdrPayPensionFund.IsNull("lngFKLUPensionSchemeType") != true)
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKLUPensionSchemeType;
                else
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", System.Data.SqlDbType.Int).Value = 0;

                // String columns go as NVarChar with no Size set, so SqlClient sizes each
                // parameter from the length of the value it holds. A DBNull scheme reference is
                // sent as an empty string, which makes null and "" identical in what reaches the
                // database.
                if (vdrPayPensionFund.IsNull("strEmployeeSchemeRef") != true)
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", System.Data.SqlDbType.NVarChar).Value = vdrPayPensionFund.strEmployeeSchemeRef;
                else
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", System.Data.SqlDbType.NVarChar).Value = "";

                // SqlDbType.Float is a SQL float, matching a .NET double, and the 0d fallback
                // keeps the boxed value a double. Example: a row with dblMPEE = 12.5 and a DBNull
                // dblMPER sends @dblMPEE = 12.5 and @dblMPER = 0.
                if (vdrPayPensionFund.IsNull("dblMPEE") != true)
                    rcmd.Parameters.Add("@dblMPEE", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblMPEE;
                else
                    rcmd.Parameters.Add("@dblMPEE", System.Data.SqlDbType.Float).Value = 0d;

                if (vdrPayPensionFund.IsNull("dblMPER") != true)
                    rcmd.Parameters.Add("@dblMPER", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblMPER;
                else
                    rcmd.Parameters.Add("@dblMPER", System.Data.SqlDbType.Float).Value = 0d;

                // Bit flags fall back to false, so a DBNull flag and a flag set to false reach the
                // database as the same value.
                if (vdrPayPensionFund.IsNull("blnMainPension") != true)
                    rcmd.Parameters.Add("@blnMainPension", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnMainPension;
                else
                    rcmd.Parameters.Add("@blnMainPension", System.Data.SqlDbType.Bit).Value = false;

                // The two percentage flags are tested and sent on their own, separately from
                // dblEePercent and dblErPercent further down; nothing here checks that a flag and
                // its value agree.
                if (vdrPayPensionFund.IsNull("blnEmployeePercentage") != true)
                    rcmd.Parameters.Add("@blnEmployeePercentage", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnEmployeePercentage;
                else
                    rcmd.Parameters.Add("@blnEmployeePercentage", System.Data.SqlDbType.Bit).Value = false;

                if (vdrPayPensionFund.IsNull("blnEmployerPercentage") != true)
                    rcmd.Parameters.Add("@blnEmployerPercentage", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnEmployerPercentage;
                else
                    rcmd.Parameters.Add("@blnEmployerPercentage", System.Data.SqlDbType.Bit).Value = false;
                 
                // Example: blnEmployeePercentage true with a DBNull dblEePercent sends
                // @blnEmployeePercentage = true and @dblEePercent = 0, because each column is
                // tested only against its own null state.
                if (vdrPayPensionFund.IsNull("dblEePercent") != true)
                    rcmd.Parameters.Add("@dblEePercent", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblEePercent;
                else
                    rcmd.Parameters.Add("@dblEePercent", System.Data.SqlDbType.Float).Value = 0d;

                if (vdrPayPensionFund.IsNull("dblErPercent") != true)
                    rcmd.Parameters.Add("@dblErPercent", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblErPercent;
                else
                    rcmd.Parameters.Add("@dblErPercent", System.Data.SqlDbType.Float).Value = 0d;

                // blnLimits and blnEmployerPaysEeNIRebate are plain bits with the same false
                // fallback as the flags above.
                if (vdrPayPensionFund.IsNull("blnLimits") != true)
                    rcmd.Parameters.Add("@blnLimits", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnLimits;
                else
                    rcmd.Parameters.Add("@blnLimits", System.Data.SqlDbType.Bit).Value = false;

                if (vdrPayPensionFund.IsNull("blnEmployerPaysEeNIRebate") != true)
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnEmployerPaysEeNIRebate;
                else
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = false;
                 
                // The two pensionable-pay amounts are independent floats. Example:
                // dblEePensionablePay = 2000 and a DBNull dblErPensionablePay send 2000 and 0.
                if (vdrPayPensionFund.IsNull("dblEePensionablePay") != true)
                    rcmd.Parameters.Add("@dblEePensionablePay", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblEePensionablePay;
                else
                    rcmd.Parameters.Add("@dblEePensionablePay", System.Data.SqlDbType.Float).Value = 0d;

                if (vdrPayPensionFund.IsNull("dblErPensionablePay") != true)
                    rcmd.Parameters.Add("@dblErPensionablePay", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblErPensionablePay;
                else
                    rcmd.Parameters.Add("@dblErPensionablePay", System.Data.SqlDbType.Float).Value = 0d;

                // blnAEPension and blnEeAVCPercentage use the bit rule: the stored value when
                // present, otherwise false.
                if (vdrPayPensionFund.IsNull("blnAEPension") != true)
                    rcmd.Parameters.Add("@blnAEPension", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnAEPension;
                else
                    rcmd.Parameters.Add("@blnAEPension", System.Data.SqlDbType.Bit).Value = false;

                if (vdrPayPensionFund.IsNull("blnEeAVCPercentage") != true)
                    rcmd.Parameters.Add("@blnEeAVCPercentage", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnEeAVCPercentage;
                else
                    rcmd.Parameters.Add("@blnEeAVCPercentage", System.Data.SqlDbType.Bit).Value = false;
                 
                // The three amounts that follow use the float rule, each sent as its row value or
                // 0 when the column is DBNull.
                if (vdrPayPensionFund.IsNull("dblEmpAVCValue") != true)
                    rcmd.Parameters.Add("@dblEmpAVCValue", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblEmpAVCValue;
                else
                    rcmd.Parameters.Add("@dblEmpAVCValue", System.Data.SqlDbType.Float).Value = 0d;

                if (vdrPayPensionFund.IsNull("dblEEPerAVCValue") != true)
                    rcmd.Parameters.Add("@dblEEPerAVCValue", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblEEPerAVCValue;
                else
                    rcmd.Parameters.Add("@dblEEPerAVCValue", System.Data.SqlDbType.Float).Value = 0d;

                if (vdrPayPensionFund.IsNull("dblGovPenContribution") != true)
                    rcmd.Parameters.Add("@dblGovPenContribution", System.Data.SqlDbType.Float).Value = vdrPayPensionFund.dblGovPenContribution;
                else
                    rcmd.Parameters.Add("@dblGovPenContribution", System.Data.SqlDbType.Float).Value = 0d;

                // lngFKPaymentSource and lngFKAEGroup are sent as integers with a 0 fallback, like
                // the other keys.
                if (vdrPayPensionFund.IsNull("lngFKPaymentSource") != true)
                    rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKPaymentSource;
                else
                    rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = 0;

                // blnSalaryExchange and blnERNISavingIncluded are tested separately, so either can
                // be true while the other is false or DBNull.
                if (vdrPayPensionFund.IsNull("blnSalaryExchange") != true)
                    rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnSalaryExchange;
                else
                    rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = false;

                if (vdrPayPensionFund.IsNull("lngFKAEGroup") != true)
                    rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKAEGroup;
                else
                    rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = 0;

                if (vdrPayPensionFund.IsNull("blnERNISavingIncluded") != true)
                    rcmd.Parameters.Add("@blnERNISavingIncluded", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnERNISavingIncluded;
                else
                    rcmd.Parameters.Add("@blnERNISavingIncluded", System.Data.SqlDbType.Bit).Value = false;

                // strScheduleRefNumber is sent as NVarChar, sized from its value, with an empty
                // string when the column is DBNull.
                if (vdrPayPensionFund.IsNull("strScheduleRefNumber") != true)
                    rcmd.Parameters.Add("@strScheduleRefNumber", System.Data.SqlDbType.NVarChar).Value = vdrPayPensionFund.strScheduleRefNumber;
                else
                    rcmd.Parameters.Add("@strScheduleRefNumber", System.Data.SqlDbType.NVarChar).Value = "";

                // lngFKSchemeSetupSubmissionID follows the integer-key rule, so a DBNull here is
                // sent as 0.
                if (vdrPayPensionFund.IsNull("lngFKSchemeSetupSubmissionID") != true)
                    rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngFKSchemeSetupSubmissionID;
                else
                    rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = 0;

                // The scheme status goes as its stored integer. A DBNull status is sent as 0, so
                // in the command's parameters 0 also stands for a missing status.
                if (vdrPayPensionFund.IsNull("lngenmPensionSchemeStatus") != true)
                    rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = vdrPayPensionFund.lngenmPensionSchemeStatus;
                else
                    rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = 0;

                if (vdrPayPensionFund.IsNull("blnReinvestAllEmployeeSavings") != true)
                    rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = vdrPayPensionFund.blnReinvestAllEmployeeSavings;
                else
                    rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = false;

                // strID is the only string parameter sent as VarChar rather than NVarChar. It is
                // also the last parameter added, and a DBNull value becomes an empty string.
                if (vdrPayPensionFund.IsNull("strID") != true)
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vdrPayPensionFund.strID;
                else
                    rcmd.Parameters.Add("@strID",  System.Data.SqlDbType.VarChar).Value = "";

            }
            catch (SqlException e)
            {
                // The rethrow means this method never returns false. blnReturn only ever returns
                // true.
                blnReturn = false;
                throw e;
            }


            catch (Exception e)
            {
                // Any other exception, such as an IsNull call on a column name the table does not
                // have, is thrown again as well. Parameters added before the failure stay on rcmd,
                // so a caller that keeps the command after a throw holds a partly filled
                // collection.
                blnReturn = false;
                throw e;
            }
            // Reached only after all 29 parameters, or 30 on Update, have been added.
            return blnReturn;
        }

        /// <summary>
        /// Fills rcmd with the same names, types, order and fallbacks as the row overload, reading
        /// a PayPensionFund object instead. Each property is compared with null where the row
        /// overload calls IsNull, so one command text serves either source.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, PayPensionFund vobjPayPensionFund, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnReturn = true;
            try
            {

                // lngPKPayPensionFund is read without a null test, so on Update it is sent exactly
                // as the object holds it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngPKPayPensionFund;

                // A present property is assigned to Value as it stands, and a null one gets the
                // fallback. Example: lngFKPay = 7 sends @lngFKPay = 7, and a null lngFKPay sends
                // 0.
                if (vobjPayPensionFund.lngFKPay != null)
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKPay;
                else
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;

                if (vobjPayPensionFund.lngFKPensionFund != null)
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKPensionFund;
                else
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = 0;

                if (vobjPayPensionFund.lngFKLUPensionSchemeType != null)
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKLUPensionSchemeType;
                else
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", System.Data.SqlDbType.Int).Value = 0;

                // Example: strEmployeeSchemeRef = null sends @strEmployeeSchemeRef = "", the same
                // value an empty string would send.
                if (vobjPayPensionFund.strEmployeeSchemeRef != null)
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", System.Data.SqlDbType.NVarChar).Value = vobjPayPensionFund.strEmployeeSchemeRef;
                else
                    rcmd.Parameters.Add("@strEmployeeSchemeRef", System.Data.SqlDbType.NVarChar).Value = "";

                // A null dblMPEE or dblMPER is sent as 0, as in the row overload.
                if (vobjPayPensionFund.dblMPEE != null)
                    rcmd.Parameters.Add("@dblMPEE", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblMPEE;
                else
                    rcmd.Parameters.Add("@dblMPEE", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.dblMPER != null)
                    rcmd.Parameters.Add("@dblMPER", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblMPER;
                else
                    rcmd.Parameters.Add("@dblMPER", System.Data.SqlDbType.Float).Value = 0;

                // The flags that follow send false for null, so a null flag and a false flag reach
                // the database alike.
                if (vobjPayPensionFund.blnMainPension != null)
                    rcmd.Parameters.Add("@blnMainPension", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnMainPension;
                else
                    rcmd.Parameters.Add("@blnMainPension", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPayPensionFund.blnEmployeePercentage != null)
                    rcmd.Parameters.Add("@blnEmployeePercentage", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnEmployeePercentage;
                else
                    rcmd.Parameters.Add("@blnEmployeePercentage", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPayPensionFund.blnEmployerPercentage != null)
                    rcmd.Parameters.Add("@blnEmployerPercentage", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnEmployerPercentage;
                else
                    rcmd.Parameters.Add("@blnEmployerPercentage", System.Data.SqlDbType.Bit).Value = false;

                // Example: dblEePercent = 5 and a null dblErPercent send @dblEePercent = 5 and
                // @dblErPercent = 0.
                if (vobjPayPensionFund.dblEePercent != null)
                    rcmd.Parameters.Add("@dblEePercent", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblEePercent;
                else
                    rcmd.Parameters.Add("@dblEePercent", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.dblErPercent != null)
                    rcmd.Parameters.Add("@dblErPercent", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblErPercent;
                else
                    rcmd.Parameters.Add("@dblErPercent", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.blnLimits != null)
                    rcmd.Parameters.Add("@blnLimits", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnLimits;
                else
                    rcmd.Parameters.Add("@blnLimits", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPayPensionFund.blnEmployerPaysEeNIRebate != null)
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnEmployerPaysEeNIRebate;
                else
                    rcmd.Parameters.Add("@blnEmployerPaysEeNIRebate", System.Data.SqlDbType.Bit).Value = false;

                // The pensionable-pay amounts are tested independently, as in the row overload.
                if (vobjPayPensionFund.dblEePensionablePay != null)
                    rcmd.Parameters.Add("@dblEePensionablePay", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblEePensionablePay;
                else
                    rcmd.Parameters.Add("@dblEePensionablePay", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.dblErPensionablePay != null)
                    rcmd.Parameters.Add("@dblErPensionablePay", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblErPensionablePay;
                else
                    rcmd.Parameters.Add("@dblErPensionablePay", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.blnAEPension != null)
                    rcmd.Parameters.Add("@blnAEPension", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnAEPension;
                else
                    rcmd.Parameters.Add("@blnAEPension", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPayPensionFund.blnEeAVCPercentage != null)
                    rcmd.Parameters.Add("@blnEeAVCPercentage", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnEeAVCPercentage;
                else
                    rcmd.Parameters.Add("@blnEeAVCPercentage", System.Data.SqlDbType.Bit).Value = false;

                // The three amounts that follow each become 0 when null.
                if (vobjPayPensionFund.dblEmpAVCValue != null)
                    rcmd.Parameters.Add("@dblEmpAVCValue", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblEmpAVCValue;
                else
                    rcmd.Parameters.Add("@dblEmpAVCValue", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.dblEEPerAVCValue != null)
                    rcmd.Parameters.Add("@dblEEPerAVCValue", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblEEPerAVCValue;
                else
                    rcmd.Parameters.Add("@dblEEPerAVCValue", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPayPensionFund.dblGovPenContribution != null)
                    rcmd.Parameters.Add("@dblGovPenContribution", System.Data.SqlDbType.Float).Value = vobjPayPensionFund.dblGovPenContribution;
                else
                    rcmd.Parameters.Add("@dblGovPenContribution", System.Data.SqlDbType.Float).Value = 0;

                // Integer keys here send 0 for null, matching the row overload's fallback for
                // DBNull.
                if (vobjPayPensionFund.lngFKPaymentSource != null)
                    rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKPaymentSource;
                else
                    rcmd.Parameters.Add("@lngFKPaymentSource", System.Data.SqlDbType.Int).Value = 0;

                if (vobjPayPensionFund.blnSalaryExchange != null)
                    rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnSalaryExchange;
                else
                    rcmd.Parameters.Add("@blnSalaryExchange", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPayPensionFund.lngFKAEGroup != null)
                    rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKAEGroup;
                else
                    rcmd.Parameters.Add("@lngFKAEGroup", System.Data.SqlDbType.Int).Value = 0;

                if (vobjPayPensionFund.blnERNISavingIncluded != null)
                    rcmd.Parameters.Add("@blnERNISavingIncluded", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnERNISavingIncluded;
                else
                    rcmd.Parameters.Add("@blnERNISavingIncluded", System.Data.SqlDbType.Bit).Value = false;

                // A null schedule reference is sent as an empty string, typed NVarChar.
                if (vobjPayPensionFund.strScheduleRefNumber != null)
                    rcmd.Parameters.Add("@strScheduleRefNumber", System.Data.SqlDbType.NVarChar).Value = vobjPayPensionFund.strScheduleRefNumber;
                else
                    rcmd.Parameters.Add("@strScheduleRefNumber", System.Data.SqlDbType.NVarChar).Value = "";

                if (vobjPayPensionFund.lngFKSchemeSetupSubmissionID != null)
                    rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngFKSchemeSetupSubmissionID;
                else
                    rcmd.Parameters.Add("@lngFKSchemeSetupSubmissionID", System.Data.SqlDbType.Int).Value = 0;

                // A null status becomes 0, the same value the row overload sends for DBNull.
                if (vobjPayPensionFund.lngenmPensionSchemeStatus != null)
                    rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = vobjPayPensionFund.lngenmPensionSchemeStatus;
                else
                    rcmd.Parameters.Add("@lngenmPensionSchemeStatus", System.Data.SqlDbType.Int).Value = 0;

                if (vobjPayPensionFund.blnReinvestAllEmployeeSavings != null)
                    rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = vobjPayPensionFund.blnReinvestAllEmployeeSavings;
                else
                    rcmd.Parameters.Add("@blnReinvestAllEmployeeSavings", System.Data.SqlDbType.Bit).Value = false;

                // strID is again the last parameter and the only one typed VarChar; null becomes
                // "".
                if (vobjPayPensionFund.strID != null)
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjPayPensionFund.strID;
                else
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";

            }
            catch (SqlException e)
            {
                blnReturn = false;
                throw e;
            }


            catch (Exception e)
            {
                // Any exception here, including one thrown by Parameters.Add, is thrown again, and
                // the parameters already added stay on rcmd.
                blnReturn = false;
                throw e;
            }
            return blnReturn;
        }
    }
}
