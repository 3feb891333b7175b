using System;
using System.Data;
using System.Data.SqlClient;

namespace DORVAVO
{
    /// <summary>
    /// Adds the parameters of one 2017-18 tblEYU record to the insert or update command of
    /// clsDALEYU, from a typed row or from an EYU object. A null column of a row is sent as 0 or "".
    /// </summary>
    class clsDALEYUParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstEYU.tblEYURow vdrEYU, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean tblnRet = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEYU.lngPKEYU;

                if (vdrEYU.IsNull("lngFKEmployee"))
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrEYU.lngFKEmployee;
                if (vdrEYU.IsNull("lngFKLUTaxYear"))
                    rcmd.Parameters.Add("@lngFKLUTaxYear", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKLUTaxYear", SqlDbType.Int).Value = vdrEYU.lngFKLUTaxYear;
                if (vdrEYU.IsNull("lngFKRTILog"))
                    rcmd.Parameters.Add("@lngFKRTILog", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKRTILog", SqlDbType.Int).Value = vdrEYU.lngFKRTILog;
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
                if (vdrEYU.IsNull("dblEePenContsPaidUnderNPA"))
                    rcmd.Parameters.Add("@dblEePenContsPaidUnderNPA", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEePenContsPaidUnderNPA", SqlDbType.Float).Value = vdrEYU.dblEePenContsPaidUnderNPA;
                if (vdrEYU.IsNull("dblEePenContsNotPaidUnderNPA"))
                    rcmd.Parameters.Add("@dblEePenContsNotPaidUnderNPA", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEePenContsNotPaidUnderNPA", SqlDbType.Float).Value = vdrEYU.dblEePenContsNotPaidUnderNPA;
                if (vdrEYU.IsNull("dblBenefitsTaxedViaPayroll"))
                    rcmd.Parameters.Add("@dblBenefitsTaxedViaPayroll", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblBenefitsTaxedViaPayroll", SqlDbType.Float).Value = vdrEYU.dblBenefitsTaxedViaPayroll;
                if (vdrEYU.IsNull("dblTrivialCommutationPayment"))
                    rcmd.Parameters.Add("@dblTrivialCommutationPayment", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblTrivialCommutationPayment", SqlDbType.Float).Value = vdrEYU.dblTrivialCommutationPayment;
            }
            catch (Exception)
            {
                tblnRet = false;
                throw;
            }
            return tblnRet;
        }

        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.EYU vobjEYU, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean tblnRet = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEYU.lngPKEYU;

                rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjEYU.lngFKEmployee;
                rcmd.Parameters.Add("@lngFKLUTaxYear", SqlDbType.Int).Value = vobjEYU.lngFKLUTaxYear;
                rcmd.Parameters.Add("@lngFKRTILog", SqlDbType.Int).Value = vobjEYU.lngFKRTILog;
                rcmd.Parameters.Add("@dblTaxableGross", SqlDbType.Float).Value = vobjEYU.dblTaxableGross;
                rcmd.Parameters.Add("@dblTaxPaid", SqlDbType.Float).Value = vobjEYU.dblTaxPaid;
                rcmd.Parameters.Add("@dblStudentLoan", SqlDbType.Float).Value = vobjEYU.dblStudentLoan;
                rcmd.Parameters.Add("@dblSSP", SqlDbType.Float).Value = vobjEYU.dblSSP;
                rcmd.Parameters.Add("@dblSMP", SqlDbType.Float).Value = vobjEYU.dblSMP;
                rcmd.Parameters.Add("@dblSAP", SqlDbType.Float).Value = vobjEYU.dblSAP;
                rcmd.Parameters.Add("@dblOSPP", SqlDbType.Float).Value = vobjEYU.dblOSPP;
                rcmd.Parameters.Add("@dblASPP", SqlDbType.Float).Value = vobjEYU.dblASPP;
                if (vobjEYU.strTaxCode == null)
                    rcmd.Parameters.Add("@strTaxCode", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strTaxCode", SqlDbType.NVarChar).Value = vobjEYU.strTaxCode;
                rcmd.Parameters.Add("@dblTriv1", SqlDbType.Float).Value = vobjEYU.dblTriv1;
                rcmd.Parameters.Add("@dblTriv2", SqlDbType.Float).Value = vobjEYU.dblTriv2;
                rcmd.Parameters.Add("@dblTriv3", SqlDbType.Float).Value = vobjEYU.dblTriv3;
                rcmd.Parameters.Add("@dblSPP", SqlDbType.Float).Value = vobjEYU.dblSPP;
                rcmd.Parameters.Add("@dblShPP", SqlDbType.Float).Value = vobjEYU.dblShPP;
                rcmd.Parameters.Add("@dblEePenContsPaidUnderNPA", SqlDbType.Float).Value = vobjEYU.dblEePenContsPaidUnderNPA;
                rcmd.Parameters.Add("@dblEePenContsNotPaidUnderNPA", SqlDbType.Float).Value = vobjEYU.dblEePenContsNotPaidUnderNPA;
                rcmd.Parameters.Add("@dblBenefitsTaxedViaPayroll", SqlDbType.Float).Value = vobjEYU.dblBenefitsTaxedViaPayroll;
                rcmd.Parameters.Add("@dblTrivialCommutationPayment", SqlDbType.Float).Value = vobjEYU.dblTrivialCommutationPayment;
            }
            catch (Exception)
            {
                tblnRet = false;
                throw;
            }
            return tblnRet;
        }
    }
}
