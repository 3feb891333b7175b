/*
 * Fills a SqlCommand's parameter collection from one EmployeeBF record so that the command's SQL
 * text can insert or update it. The record arrives either as a typed dataset row or as an
 * EmployeeBF object. Both SetParameter overloads add the same 32 named column parameters in the
 * same order, typed Int or Float, and they add @lngPK before them only for an Update. A missing
 * value becomes zero rather than a database null. The caller supplies the command and runs it
 * afterwards; nothing here opens a connection or executes SQL.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so one instance can fill any number of commands. The two overloads differ
    /// only in where they read values from, so one command text can be filled from either source.
    /// </summary>
    class clsDALEmployeeBFParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, dstEmployeeBF.tblEmployeeBFRow vdrEmployeeBF, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Stays true on every path that returns normally; a failure leaves the method as a
            // thrown exception, so callers see either true or an exception.
            bool lblnReturn = true;
            try
            {
                // Only an Update receives @lngPK. For any other operation value the key is not
                // sent, so the command text used in that case must not reference it. Example: an
                // Update with lngPKEmployeeBF = 7 adds @lngPK = 7 followed by the 32 column
                // parameters, 33 in all.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // On update the row's key column must be non-null, because it is read directly
                    // with no IsNull test.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeBF.lngPKEmployeeBF;
                }

                //Employee Details
                if (vdrEmployeeBF.IsNull("lngFKEmployee")) { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeBF.lngFKEmployee; }

                // Integer columns get 0 when null, the same value the foreign-key columns get, so
                // zero serves as the no-value marker for every Int parameter here.
                if (vdrEmployeeBF.IsNull("lngTaxWM")) { rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = vdrEmployeeBF.lngTaxWM; }

                // Every Float column from here down to dblTaxableBenefit follows one pattern.
                // DBNull is sent as 0.00 with SqlDbType.Float, a double-precision SQL type;
                // otherwise the row's value passes unchanged. Once stored, a null amount and a
                // zero amount cannot be told apart.
                if (vdrEmployeeBF.IsNull("dblGP")) { rcmd.Parameters.Add("@dblGP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblGP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblGP; }

                if (vdrEmployeeBF.IsNull("dblTax")) { rcmd.Parameters.Add("@dblTax", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTax", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblTax; }

                if (vdrEmployeeBF.IsNull("dblNetPay")) { rcmd.Parameters.Add("@dblNetPay", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNetPay", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblNetPay; }

                if (vdrEmployeeBF.IsNull("dblRound")) { rcmd.Parameters.Add("@dblRound", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblRound", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblRound; }

                if (vdrEmployeeBF.IsNull("dblSSP")) { rcmd.Parameters.Add("@dblSSP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSSP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSSP; }

                if (vdrEmployeeBF.IsNull("dblSMP")) { rcmd.Parameters.Add("@dblSMP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSMP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSMP; }

                // Each paid amount and its matching Reclaim column are separate parameters, and
                // neither is derived from the other here; both are copied as they stand in the
                // row.
                if (vdrEmployeeBF.IsNull("dblSMPReclaim")) { rcmd.Parameters.Add("@dblSMPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSMPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSMPReclaim; }

                if (vdrEmployeeBF.IsNull("dblSAP")) { rcmd.Parameters.Add("@dblSAP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSAP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSAP; }

                if (vdrEmployeeBF.IsNull("dblSAPReclaim")) { rcmd.Parameters.Add("@dblSAPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSAPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSAPReclaim; }

                if (vdrEmployeeBF.IsNull("dblSPP")) { rcmd.Parameters.Add("@dblSPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSPP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSPP; }

                if (vdrEmployeeBF.IsNull("dblSPPReclaim")) { rcmd.Parameters.Add("@dblSPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSPPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSPPReclaim; }

                if (vdrEmployeeBF.IsNull("dblSLoan")) { rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSLoan; }

                if (vdrEmployeeBF.IsNull("dblWFTC")) { rcmd.Parameters.Add("@dblWFTC", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblWFTC", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblWFTC; }

                if (vdrEmployeeBF.IsNull("dblNICars")) { rcmd.Parameters.Add("@dblNICars", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNICars", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblNICars; }

                if (vdrEmployeeBF.IsNull("dblNIHoliday")) { rcmd.Parameters.Add("@dblNIHoliday", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNIHoliday", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblNIHoliday; }

                if (vdrEmployeeBF.IsNull("dblTaxGrs")) { rcmd.Parameters.Add("@dblTaxGrs", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTaxGrs", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblTaxGrs; }

                if (vdrEmployeeBF.IsNull("dblHolidayCredits")) { rcmd.Parameters.Add("@dblHolidayCredits", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblHolidayCredits", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblHolidayCredits; }

                if (vdrEmployeeBF.IsNull("dblHolidayAccrued")) { rcmd.Parameters.Add("@dblHolidayAccrued", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblHolidayAccrued", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblHolidayAccrued; }

                if (vdrEmployeeBF.IsNull("dblFreePay")) { rcmd.Parameters.Add("@dblFreePay", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblFreePay", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblFreePay; }

                // These three earnings columns are copied independently. No total or check across
                // them is computed before sending.
                if (vdrEmployeeBF.IsNull("dblLELToSecTEarnings")) { rcmd.Parameters.Add("@dblLELToSecTEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblLELToSecTEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblLELToSecTEarnings; }

                if (vdrEmployeeBF.IsNull("dblSecTToPriTEarnings")) { rcmd.Parameters.Add("@dblSecTToPriTEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSecTToPriTEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblSecTToPriTEarnings; }

                if (vdrEmployeeBF.IsNull("dblPriTToUAPEarnings")) { rcmd.Parameters.Add("@dblPriTToUAPEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblPriTToUAPEarnings", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblPriTToUAPEarnings; }

                if (vdrEmployeeBF.IsNull("dblOSPP")) { rcmd.Parameters.Add("@dblOSPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblOSPP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblOSPP; }

                if (vdrEmployeeBF.IsNull("dblASPP")) { rcmd.Parameters.Add("@dblASPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblASPP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblASPP; }

                if (vdrEmployeeBF.IsNull("dblOSPPReclaim")) { rcmd.Parameters.Add("@dblOSPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblOSPPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblOSPPReclaim; }

                if (vdrEmployeeBF.IsNull("dblASPPReclaim")) { rcmd.Parameters.Add("@dblASPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblASPPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblASPPReclaim; }

                if (vdrEmployeeBF.IsNull("dblShPP")) { rcmd.Parameters.Add("@dblShPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblShPP", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblShPP; }

                if (vdrEmployeeBF.IsNull("dblShPPReclaim")) { rcmd.Parameters.Add("@dblShPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblShPPReclaim", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblShPPReclaim; }

                if (vdrEmployeeBF.IsNull("dblTaxableBenefit")) { rcmd.Parameters.Add("@dblTaxableBenefit", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTaxableBenefit", System.Data.SqlDbType.Float).Value = vdrEmployeeBF.dblTaxableBenefit; }

                // The previous-year link is an Int like the other key columns, so a record with no
                // such link is stored with 0 rather than null.
                if (vdrEmployeeBF.IsNull("lngFKEmployeeBFPreviousYear")) { rcmd.Parameters.Add("@lngFKEmployeeBFPreviousYear", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployeeBFPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeBF.lngFKEmployeeBFPreviousYear; }
            }
            catch (SqlException lexSQL)
            {
                // Any exception raised while reading the row or adding a parameter goes back to
                // the caller. Parameters added before the failure stay on rcmd, so a failed call
                // leaves the command partly filled and it should not be reused as is.
                lblnReturn = false;
                throw lexSQL;
            }
            catch (Exception lex)
            {
                // The general clause catches everything else, such as an ArgumentException from
                // IsNull on an unknown column name. It must follow the SqlException clause,
                // because C# rejects a general catch placed before a more specific one.
                lblnReturn = false;
                throw lex;
            }

            // Reached only after all parameters have been added, so the value returned here is
            // true.
            return lblnReturn;
        }

        /// <summary>
        /// Mirrors the row overload for an EmployeeBF object, with the same parameter names, order,
        /// SqlDbTypes and zero defaults. Each property is compared with null instead of being
        /// tested by IsNull, so no column-name strings are involved and a misspelt member fails at
        /// compile time rather than at run time.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, EmployeeBF vobjEmployeeBF, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // As in the row overload, this is true whenever the method returns, and failures
            // surface only as exceptions.
            bool lblnReturn = true;
            try
            {
                // The same Update-only key rule applies, so the command text chosen for the
                // operation must match whether @lngPK is present.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key property is passed without a null test, so an update relies on the
                    // object already carrying its key.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeBF.lngPKEmployeeBF;
                }

                //Employee Details
                if (vobjEmployeeBF.lngFKEmployee == null) { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeBF.lngFKEmployee; }

                // When a property is not null its value is assigned to Value as is; ADO.NET
                // converts it to the declared SqlDbType when the command executes, so a value that
                // cannot convert fails at execution, not here.
                if (vobjEmployeeBF.lngTaxWM == null) { rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngTaxWM", System.Data.SqlDbType.Int).Value = vobjEmployeeBF.lngTaxWM; }

                // A null Float property becomes 0.00, matching the row overload, so records saved
                // through either path store missing amounts the same way.
                if (vobjEmployeeBF.dblGP == null) { rcmd.Parameters.Add("@dblGP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblGP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblGP; }

                if (vobjEmployeeBF.dblTax == null) { rcmd.Parameters.Add("@dblTax", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTax", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblTax; }

                if (vobjEmployeeBF.dblNetPay == null) { rcmd.Parameters.Add("@dblNetPay", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNetPay", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblNetPay; }

                if (vobjEmployeeBF.dblRound == null) { rcmd.Parameters.Add("@dblRound", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblRound", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblRound; }

                if (vobjEmployeeBF.dblSSP == null) { rcmd.Parameters.Add("@dblSSP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSSP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSSP; }

                if (vobjEmployeeBF.dblSMP == null) { rcmd.Parameters.Add("@dblSMP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSMP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSMP; }

                if (vobjEmployeeBF.dblSMPReclaim == null) { rcmd.Parameters.Add("@dblSMPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSMPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSMPReclaim; }

                if (vobjEmployeeBF.dblSAP == null) { rcmd.Parameters.Add("@dblSAP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSAP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSAP; }

                if (vobjEmployeeBF.dblSAPReclaim == null) { rcmd.Parameters.Add("@dblSAPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSAPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSAPReclaim; }

                if (vobjEmployeeBF.dblSPP == null) { rcmd.Parameters.Add("@dblSPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSPP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSPP; }

                if (vobjEmployeeBF.dblSPPReclaim == null) { rcmd.Parameters.Add("@dblSPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSPPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSPPReclaim; }

                if (vobjEmployeeBF.dblSLoan == null) { rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSLoan; }

                if (vobjEmployeeBF.dblWFTC == null) { rcmd.Parameters.Add("@dblWFTC", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblWFTC", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblWFTC; }

                if (vobjEmployeeBF.dblNICars == null) { rcmd.Parameters.Add("@dblNICars", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNICars", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblNICars; }

                if (vobjEmployeeBF.dblNIHoliday == null) { rcmd.Parameters.Add("@dblNIHoliday", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblNIHoliday", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblNIHoliday; }

                if (vobjEmployeeBF.dblTaxGrs == null) { rcmd.Parameters.Add("@dblTaxGrs", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTaxGrs", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblTaxGrs; }

                if (vobjEmployeeBF.dblHolidayCredits == null) { rcmd.Parameters.Add("@dblHolidayCredits", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblHolidayCredits", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblHolidayCredits; }

                if (vobjEmployeeBF.dblHolidayAccrued == null) { rcmd.Parameters.Add("@dblHolidayAccrued", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblHolidayAccrued", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblHolidayAccrued; }

                if (vobjEmployeeBF.dblFreePay == null) { rcmd.Parameters.Add("@dblFreePay", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblFreePay", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblFreePay; }

                if (vobjEmployeeBF.dblLELToSecTEarnings == null) { rcmd.Parameters.Add("@dblLELToSecTEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblLELToSecTEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblLELToSecTEarnings; }

                if (vobjEmployeeBF.dblSecTToPriTEarnings == null) { rcmd.Parameters.Add("@dblSecTToPriTEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblSecTToPriTEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblSecTToPriTEarnings; }

                if (vobjEmployeeBF.dblPriTToUAPEarnings == null) { rcmd.Parameters.Add("@dblPriTToUAPEarnings", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblPriTToUAPEarnings", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblPriTToUAPEarnings; }

                if (vobjEmployeeBF.dblOSPP == null) { rcmd.Parameters.Add("@dblOSPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblOSPP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblOSPP; }

                if (vobjEmployeeBF.dblASPP == null) { rcmd.Parameters.Add("@dblASPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblASPP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblASPP; }

                if (vobjEmployeeBF.dblOSPPReclaim == null) { rcmd.Parameters.Add("@dblOSPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblOSPPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblOSPPReclaim; }

                if (vobjEmployeeBF.dblASPPReclaim == null) { rcmd.Parameters.Add("@dblASPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblASPPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblASPPReclaim; }

                if (vobjEmployeeBF.dblShPP == null) { rcmd.Parameters.Add("@dblShPP", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblShPP", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblShPP; }

                if (vobjEmployeeBF.dblShPPReclaim == null) { rcmd.Parameters.Add("@dblShPPReclaim", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblShPPReclaim", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblShPPReclaim; }

                if (vobjEmployeeBF.dblTaxableBenefit == null) { rcmd.Parameters.Add("@dblTaxableBenefit", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblTaxableBenefit", System.Data.SqlDbType.Float).Value = vobjEmployeeBF.dblTaxableBenefit; }

                // The previous-year link again uses 0 for null, keeping the two overloads
                // interchangeable for the same command text.
                if (vobjEmployeeBF.lngFKEmployeeBFPreviousYear == null) { rcmd.Parameters.Add("@lngFKEmployeeBFPreviousYear", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployeeBFPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeBF.lngFKEmployeeBFPreviousYear; }
            }
            catch (SqlException lexSQL)
            {
                // Exceptions are rethrown to the caller; any parameters already added remain on
                // rcmd.
                lblnReturn = false;
                throw lexSQL;
            }
            catch (Exception lex)
            {
                // The general clause catches any failure that is not a SqlException and must stay
                // after the SqlException clause to compile.
                lblnReturn = false;
                throw lex;
            }

            // Returns true once all parameters have been added.
            return lblnReturn;
        }
    }
}
