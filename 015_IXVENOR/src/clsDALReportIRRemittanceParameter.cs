/*
 * Copies the fields of one IR remittance report record into the parameter collection of a
 * caller-supplied SqlCommand, so that command can insert or update the record. Two overloads
 * accept the record either as a typed dataset row or as a ReportIRRemittance object. Both add the
 * same 29 named parameters with matching SqlDbTypes, and add @lngPK as well only when the
 * operation is Update. Each call appends parameters; nothing on the command is cleared or replaced
 * first. Any exception raised while building the parameters is passed on to the caller, so a
 * normal return always yields true.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so both overloads act only on the command passed in and one instance can
    /// serve any number of calls.
    /// </summary>
    internal class clsDALReportIRRemittanceParameter
    {
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstReportIRRemittance.tblReportIRRemittanceRow vdrReportIRRemittance, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Set to false only on paths that then throw, so the value returned is always true.
            bool blnSuccessful = true;
            try
            {
                // Only Update adds the key parameter. For insert, the command text must not
                // reference @lngPK, while update text depends on it being present.
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    // The key is read without a DBNull check, so a row whose
                    // lngPKReportIRRemittance is null makes the typed accessor throw, and that
                    // exception goes to the caller through the catch blocks below.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngPKReportIRRemittance;
                }
                // Missing foreign keys are sent as 0, so a null pay frequency and a stored 0 reach
                // the database as the same value.
                if ((vdrReportIRRemittance.IsNull("lngFKLUPayFrequency")))
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngFKLUPayFrequency;
                }
                if ((vdrReportIRRemittance.IsNull("lngFKCompany")))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngFKCompany;
                }
                if ((vdrReportIRRemittance.IsNull("lngFKLUTaxYear")))
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngFKLUTaxYear;
                }
                // Section, pay period and sort order follow the same rule as the keys: DBNull
                // becomes 0 rather than being sent as NULL.
                if ((vdrReportIRRemittance.IsNull("lngSection")))
                {
                    rcmd.Parameters.Add("@lngSection", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSection", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngSection;
                }
                if ((vdrReportIRRemittance.IsNull("lngPayPeriod")))
                {
                    rcmd.Parameters.Add("@lngPayPeriod", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayPeriod", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngPayPeriod;
                }
                if ((vdrReportIRRemittance.IsNull("lngSortOrder")))
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngSortOrder;
                }
                // A missing description becomes an empty string rather than 0. No size is given
                // for the NVarChar parameter, so ADO.NET infers its length from the assigned
                // value.
                if ((vdrReportIRRemittance.IsNull("strPayPeriodDesc")))
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = vdrReportIRRemittance.strPayPeriodDesc;
                }
                // Amount columns map to SqlDbType.Float, which carries a double. A null amount is
                // sent as 0.0, so anything that later sums these columns counts missing amounts as
                // zero.
                if ((vdrReportIRRemittance.IsNull("dblIncomeTax")))
                {
                    rcmd.Parameters.Add("@dblIncomeTax", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblIncomeTax", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblIncomeTax;
                }
                if ((vdrReportIRRemittance.IsNull("dblSLoan")))
                {
                    rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSLoan;
                }
                if ((vdrReportIRRemittance.IsNull("dblTaxCredits")))
                {
                    rcmd.Parameters.Add("@dblTaxCredits", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblTaxCredits", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblTaxCredits;
                }
                if ((vdrReportIRRemittance.IsNull("dblNetNic")))
                {
                    rcmd.Parameters.Add("@dblNetNic", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNetNic", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblNetNic;
                }
                if ((vdrReportIRRemittance.IsNull("dblSicknessPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSicknessPaymentRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblMaternityPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblMaternityPaymentRec;
                }
                // Each leave type has its own "Rec" and "NIComp" pair, and every column in each
                // pair is null-checked on its own, so one of the pair can be 0.0 while the other
                // keeps its stored value.
                if ((vdrReportIRRemittance.IsNull("dblMaternityPaymentNIComp")))
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblMaternityPaymentNIComp;
                }
                if ((vdrReportIRRemittance.IsNull("dblPaternityPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblPaternityPaymentRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblPaternityPaymentNIComp")))
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblPaternityPaymentNIComp;
                }
                if ((vdrReportIRRemittance.IsNull("dblAdoptionPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblAdoptionPaymentRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblAdoptionPaymentNIComp")))
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblAdoptionPaymentNIComp;
                }
                if ((vdrReportIRRemittance.IsNull("dblSubContractorTax")))
                {
                    rcmd.Parameters.Add("@dblSubContractorTax", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSubContractorTax", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSubContractorTax;
                }
                // lngFKUser sits among the amount parameters but is an Int like the other keys, so
                // its null default is 0, not 0.0.
                if ((vdrReportIRRemittance.IsNull("lngFKUser")))
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vdrReportIRRemittance.lngFKUser;
                }
                // The three columns ending in 2 follow the same DBNull-to-0.0 rule as the earlier
                // amounts.
                if ((vdrReportIRRemittance.IsNull("dblSSPRec2")))
                {
                    rcmd.Parameters.Add("@dblSSPRec2", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRec2", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSSPRec2;
                }
                if ((vdrReportIRRemittance.IsNull("dblNI2")))
                {
                    rcmd.Parameters.Add("@dblNI2", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNI2", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblNI2;
                }
                if ((vdrReportIRRemittance.IsNull("dblSSPPaid2")))
                {
                    rcmd.Parameters.Add("@dblSSPPaid2", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPPaid2", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSSPPaid2;
                }
                if ((vdrReportIRRemittance.IsNull("dblOrdPatPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblOrdPatPaymentRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblAddPatPaymentRec")))
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblAddPatPaymentRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblOrdPatPaymentNIComp")))
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblOrdPatPaymentNIComp;
                }
                if ((vdrReportIRRemittance.IsNull("dblAddPatPaymentNIComp")))
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblAddPatPaymentNIComp;
                }
                // When a column is added, it has to go into both overloads with the same parameter
                // name and SqlDbType, because the command text receives the same set of names from
                // either path.
                if ((vdrReportIRRemittance.IsNull("dblSharedPLRec")))
                {
                    rcmd.Parameters.Add("@dblSharedPLRec", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSharedPLRec", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSharedPLRec;
                }
                if ((vdrReportIRRemittance.IsNull("dblSharedPLNIComp")))
                {
                    rcmd.Parameters.Add("@dblSharedPLNIComp", System.Data.SqlDbType.Float).Value = 0.0;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSharedPLNIComp", System.Data.SqlDbType.Float).Value = vdrReportIRRemittance.dblSharedPLNIComp;
                }
            }
            catch (SqlException sqlEx)
            {
                // Setting the flag has no effect on the result, since the throw ends the method
                // before the return. The caller receives the SqlException.
                blnSuccessful = false;
                throw sqlEx;
            }
            catch (Exception ex)
            {
                // Any other failure, such as a typed accessor meeting DBNull or IsNull given a
                // column name the table lacks, also reaches the caller.
                blnSuccessful = false;
                throw ex;
            }
            // Reached only when every parameter was added. At that point the command holds 29 new
            // parameters, or 30 for Update.
            return blnSuccessful;
        }

        public bool SetParameter(ref SqlCommand rcmd, ReportIRRemittance vobjReportIRRemittance, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccessful = true;
            try
            {
                // Uses the same Update-only rule for the key as the row overload, so either
                // overload can serve the same command text.
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngPKReportIRRemittance;
                }
                // Numeric properties are sent exactly as the object holds them. A 0 in the object
                // reaches the database as 0, just as a null column does in the row overload.
                rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngFKLUPayFrequency;
                rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngFKCompany;
                rcmd.Parameters.Add("@lngFKLUTaxYear", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngFKLUTaxYear;
                rcmd.Parameters.Add("@lngSection", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngSection;
                rcmd.Parameters.Add("@lngPayPeriod", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngPayPeriod;
                rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngSortOrder;
                // A null description is sent as "", matching the row overload, so both paths store
                // an empty description rather than NULL.
                if ((vobjReportIRRemittance.strPayPeriodDesc == null))
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = vobjReportIRRemittance.strPayPeriodDesc;
                }
                // These amounts go out as SqlDbType.Float with whatever double value the object
                // carries, with no rounding or range check here.
                rcmd.Parameters.Add("@dblIncomeTax", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblIncomeTax;
                rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSLoan;
                rcmd.Parameters.Add("@dblTaxCredits", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblTaxCredits;
                rcmd.Parameters.Add("@dblNetNic", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblNetNic;
                rcmd.Parameters.Add("@dblSicknessPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSicknessPaymentRec;
                rcmd.Parameters.Add("@dblMaternityPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblMaternityPaymentRec;
                rcmd.Parameters.Add("@dblMaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblMaternityPaymentNIComp;
                rcmd.Parameters.Add("@dblPaternityPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblPaternityPaymentRec;
                rcmd.Parameters.Add("@dblPaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblPaternityPaymentNIComp;
                rcmd.Parameters.Add("@dblAdoptionPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblAdoptionPaymentRec;
                rcmd.Parameters.Add("@dblAdoptionPaymentNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblAdoptionPaymentNIComp;
                rcmd.Parameters.Add("@dblSubContractorTax", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSubContractorTax;
                // Like the row overload, this places the user key among the amounts, but the order
                // does not matter for named SqlClient parameters.
                rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vobjReportIRRemittance.lngFKUser;
                // The three properties ending in 2 are copied directly, in the same order as in
                // the row overload.
                rcmd.Parameters.Add("@dblSSPRec2", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSSPRec2;
                rcmd.Parameters.Add("@dblNI2", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblNI2;
                rcmd.Parameters.Add("@dblSSPPaid2", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSSPPaid2;
                rcmd.Parameters.Add("@dblOrdPatPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblOrdPatPaymentRec;
                rcmd.Parameters.Add("@dblAddPatPaymentRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblAddPatPaymentRec;
                rcmd.Parameters.Add("@dblOrdPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblOrdPatPaymentNIComp;
                rcmd.Parameters.Add("@dblAddPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblAddPatPaymentNIComp;
                rcmd.Parameters.Add("@dblSharedPLRec", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSharedPLRec;
                // This is the last parameter added. After this line the command holds 29 more
                // parameters than before the call, or 30 when @lngPK was added for Update.
                rcmd.Parameters.Add("@dblSharedPLNIComp", System.Data.SqlDbType.Float).Value = vobjReportIRRemittance.dblSharedPLNIComp;
            }
            catch (SqlException sqlEx)
            {
                blnSuccessful = false;
                // As in the row overload, the flag change is never returned and the SqlException
                // goes to the caller.
                throw sqlEx;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                // Any other exception from building the parameters is passed on to the caller in
                // the same way.
                throw ex;
            }
            // Only a normal return reaches here, so this is always true.
            return blnSuccessful;
        }
    }
}
