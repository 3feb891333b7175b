/*
 * Copies one EYU record from a typed DataSet row into named parameters on a caller-supplied
 * SqlCommand. When the operation is an Update, it adds @lngPK first. Every other column is checked
 * for DBNull and replaced by 0, 0d or an empty string, so the command never receives NULL from
 * this method. The method either returns true or rethrows what it caught.
 */
using System;
using System.Data.SqlClient;
using System.Data;


namespace IXVENOR
{
    /// <summary>
    /// Summary description for clsDALEYUParameter.
    /// </summary>
    class clsDALEYUParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstEYU.tblEYURow vdrEYU, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean tblnRet = true;
            try
            {
                // A command used for an insert gets no @lngPK, so its text must not refer to it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEYU.lngPKEYU;

                // IsNull is checked before the typed property, because reading a typed row's
                // property on a DBNull column throws. The column name here must match the
                // DataTable's, or IsNull throws instead.
                if (vdrEYU.IsNull("lngFKEmployee"))
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrEYU.lngFKEmployee;
                // Worked case: a row with no tax year sends @lngFKLUTaxYear = 0, which the
                // database cannot tell apart from a stored 0.
                if (vdrEYU.IsNull("lngFKLUTaxYear"))
                    rcmd.Parameters.Add("@lngFKLUTaxYear", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKLUTaxYear", SqlDbType.Int).Value = vdrEYU.lngFKLUTaxYear;
                if (vdrEYU.IsNull("lngFKRTILog"))
                    rcmd.Parameters.Add("@lngFKRTILog", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKRTILog", SqlDbType.Int).Value = vdrEYU.lngFKRTILog;
                // Amounts go as SqlDbType.Float, the SQL Server double type, and a null amount
                // becomes 0d.
                if (vdrEYU.IsNull("dblTaxableGross"))
                    rcmd.Parameters.Add("@dblTaxableGross", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTaxableGross", SqlDbType.Float).Value = vdrEYU.dblTaxableGross;
                if (vdrEYU.IsNull("dblTaxPaid"))
                    rcmd.Parameters.Add("@dblTaxPaid", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTaxPaid", SqlDbType.Float).Value = vdrEYU.dblTaxPaid;
                if (vdrEYU.IsNull("dblStudentLoan"))
                    rcmd.Parameters.Add("@dblStudentLoan", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblStudentLoan", SqlDbType.Float).Value = vdrEYU.dblStudentLoan;
                if (vdrEYU.IsNull("dblSSP"))
                    rcmd.Parameters.Add("@dblSSP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblSSP", SqlDbType.Float).Value = vdrEYU.dblSSP;
                if (vdrEYU.IsNull("dblSMP"))
                    rcmd.Parameters.Add("@dblSMP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblSMP", SqlDbType.Float).Value = vdrEYU.dblSMP;
                if (vdrEYU.IsNull("dblSAP"))
                    rcmd.Parameters.Add("@dblSAP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblSAP", SqlDbType.Float).Value = vdrEYU.dblSAP;
                if (vdrEYU.IsNull("dblOSPP"))
                    rcmd.Parameters.Add("@dblOSPP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblOSPP", SqlDbType.Float).Value = vdrEYU.dblOSPP;
                if (vdrEYU.IsNull("dblASPP"))
                    rcmd.Parameters.Add("@dblASPP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblASPP", SqlDbType.Float).Value = vdrEYU.dblASPP;
                // Unlike strSCON in the EYUNI parameters, the tax code is sent as NVarChar, so a
                // null column arrives as an empty variable-length string.
                if (vdrEYU.IsNull("strTaxCode"))
                    rcmd.Parameters.Add("@strTaxCode", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strTaxCode", SqlDbType.NVarChar).Value = vdrEYU.strTaxCode;
                if (vdrEYU.IsNull("dblTriv1"))
                    rcmd.Parameters.Add("@dblTriv1", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTriv1", SqlDbType.Float).Value = vdrEYU.dblTriv1;
                if (vdrEYU.IsNull("dblTriv2"))
                    rcmd.Parameters.Add("@dblTriv2", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTriv2", SqlDbType.Float).Value = vdrEYU.dblTriv2;
                if (vdrEYU.IsNull("dblTriv3"))
                    rcmd.Parameters.Add("@dblTriv3", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTriv3", SqlDbType.Float).Value = vdrEYU.dblTriv3;
                if (vdrEYU.IsNull("dblSPP"))
                    rcmd.Parameters.Add("@dblSPP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblSPP", SqlDbType.Float).Value = vdrEYU.dblSPP;
                if (vdrEYU.IsNull("dblShPP"))
                    rcmd.Parameters.Add("@dblShPP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblShPP", SqlDbType.Float).Value = vdrEYU.dblShPP;
                // The paid-under and not-paid-under pension amounts are separate columns, and each
                // defaults to 0d on its own when null.
                if (vdrEYU.IsNull("dblEePenContsPaidUnderNPA"))
                    rcmd.Parameters.Add("@dblEePenContsPaidUnderNPA", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEePenContsPaidUnderNPA", SqlDbType.Float).Value = vdrEYU.dblEePenContsPaidUnderNPA;
                if (vdrEYU.IsNull("dblEePenContsNotPaidUnderNPA"))
                    rcmd.Parameters.Add("@dblEePenContsNotPaidUnderNPA", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEePenContsNotPaidUnderNPA", SqlDbType.Float).Value = vdrEYU.dblEePenContsNotPaidUnderNPA;

                // A null previous-year link becomes 0 like the other Int keys, so 0 is how a
                // missing link reaches the database.
                if (vdrEYU.IsNull("lngFKEYUPreviousYear"))
                    rcmd.Parameters.Add("@lngFKEYUPreviousYear", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEYUPreviousYear", SqlDbType.Int).Value = vdrEYU.lngFKEYUPreviousYear;
                if (vdrEYU.IsNull("dblBenefitsTaxedViaPayroll"))
                    rcmd.Parameters.Add("@dblBenefitsTaxedViaPayroll", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblBenefitsTaxedViaPayroll", SqlDbType.Float).Value = vdrEYU.dblBenefitsTaxedViaPayroll;
                // dblStudentLoanRecovered is a separate parameter from dblStudentLoan above, and
                // each null is replaced independently.
                if (vdrEYU.IsNull("dblStudentLoanRecovered"))
                    rcmd.Parameters.Add("@dblStudentLoanRecovered", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblStudentLoanRecovered", SqlDbType.Float).Value = vdrEYU.dblStudentLoanRecovered;
                if (vdrEYU.IsNull("dblTrivialCommutationPayment"))
                    rcmd.Parameters.Add("@dblTrivialCommutationPayment", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTrivialCommutationPayment", SqlDbType.Float).Value = vdrEYU.dblTrivialCommutationPayment;
            }
            catch (SqlException rex)
            {
                // The throw leaves the method at once, so false never reaches the caller; failure
                // surfaces only as the rethrown exception.
                tblnRet = false;
                throw rex;
            }
            catch (Exception ex)
            {
                tblnRet = false;
                throw (ex);
            }
            // Reached only after all parameters were added, so the result here is always true.
            return tblnRet;
        }
    }
}
