/*
 * Copies one exclude-CT remittance record onto a SqlCommand as typed input parameters, taken from
 * either a typed dataset row or a list-table object. Both SetParameter overloads add the same
 * parameter names, with the same SqlDbTypes, in the same order, so the command gets an identical
 * parameter set whichever source the caller holds. A missing source value, DBNull in the row or
 * null in the object, is replaced by 0 for the Int and Float parameters and by an empty string for
 * the NVarChar one. The methods only append parameters; the command is neither opened nor executed
 * here.
 */
using IXVENOR.Datasets.Standard;
/// <summary>
/// Summary description for clsDALIRRemittanceExcludeCTParameter.
/// </summary>

namespace IXVENOR
{
	/// <summary>
	/// Has no fields, so an instance keeps no state between calls, and either overload can be
	/// called on it at any time.
	/// </summary>
	internal class clsDALIRRemittanceExcludeCTParameter
	{
        /// <summary>
        /// Tests each column with DataRow.IsNull by column name before reading the typed property,
        /// so a DBNull column is never read and gets its type's default instead. IsNull by name
        /// throws ArgumentException when the table has no column of that name, so renaming a
        /// dataset column without changing the string here makes the call fail at run time rather
        /// than at compile time.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstIRRemittanceExcludeCT.tblIRRemittanceExcludeCTRow vdrIRRemittanceExcludeCT, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // A call that returns normally returns true; every failure leaves as an exception
            // instead, so callers have to catch exceptions rather than test the result.
            bool e = true;

            // Every Parameters.Add below appends to the command's collection, so the command
            // should arrive without any of these names; calling this twice on one command appends
            // each name a second time rather than replacing the earlier value.
            try
            {
                // The key column and the lng columns after it fall back to 0 when DBNull, so a
                // DBNull value and a real 0 reach the command as the same value.
                if (!vdrIRRemittanceExcludeCT.IsNull("lngPKReportIRRemittance"))
                {
                    // The typed property is read only in this branch, after IsNull has ruled out
                    // DBNull.
                    rcmd.Parameters.Add("@lngPKReportIRRemittance", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngPKReportIRRemittance;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKReportIRRemittance", System.Data.SqlDbType.Int).Value = 0;
                }
                // Each column repeats the same shape, a test followed by one Add with either the
                // row value or the default; the SqlDbType is given explicitly, so the parameter
                // type does not depend on the CLR type of the boxed value.
                if (!vdrIRRemittanceExcludeCT.IsNull("lngFKLUPayFrequency"))
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngFKLUPayFrequency;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = 0;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngFKCompany;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = 0;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("lngFKLUTaxYear"))
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngFKLUTaxYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear", System.Data.SqlDbType.Int).Value = 0;
                }
                // Int columns pass their typed value straight through; no range or lookup check is
                // made here, so whatever the row holds, negatives included, is what the command
                // receives.
                if (!vdrIRRemittanceExcludeCT.IsNull("lngSection"))
                {
                    rcmd.Parameters.Add("@lngSection", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngSection;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSection", System.Data.SqlDbType.Int).Value = 0;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("lngPayPeriod"))
                {
                    rcmd.Parameters.Add("@lngPayPeriod", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngPayPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayPeriod", System.Data.SqlDbType.Int).Value = 0;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("lngSortOrder"))
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngSortOrder;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSortOrder", System.Data.SqlDbType.Int).Value = 0;
                }
                // The one text parameter. NVarChar is added without a size, so SqlClient takes the
                // length from the value. A DBNull description is sent as an empty string, so the
                // command receives '' rather than NULL.
                if (!vdrIRRemittanceExcludeCT.IsNull("strPayPeriodDesc"))
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = vdrIRRemittanceExcludeCT.strPayPeriodDesc;
                }
                else
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc", System.Data.SqlDbType.NVarChar).Value = "";
                }
                // From here the dbl columns are sent as Float; the DBNull default is written 0d so
                // the boxed default is a Double, the same CLR type as the column value.
                if (!vdrIRRemittanceExcludeCT.IsNull("dblIncomeTax"))
                {
                    rcmd.Parameters.Add("@dblIncomeTax", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblIncomeTax;
                }
                else
                {
                    // Example: a row whose dblIncomeTax is DBNull adds @dblIncomeTax with 0.0,
                    // while a row holding 123.45 adds 123.45 unchanged.
                    rcmd.Parameters.Add("@dblIncomeTax", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSLoan"))
                {
                    rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSLoan", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblTaxCredits"))
                {
                    rcmd.Parameters.Add("@dblTaxCredits", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblTaxCredits;
                }
                else
                {
                    rcmd.Parameters.Add("@dblTaxCredits", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblNetNic"))
                {
                    rcmd.Parameters.Add("@dblNetNic", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblNetNic;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNetNic", System.Data.SqlDbType.Float).Value = 0d;
                }
                // Adding a column means adding one such test-then-add block here and the matching
                // block in the object overload, with the same parameter name and SqlDbType, so
                // that both overloads keep producing the same set.
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSicknessPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSicknessPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblMaternityPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblMaternityPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblMaternityPaymentNIComp"))
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblMaternityPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblPaternityPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblPaternityPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblPaternityPaymentNIComp"))
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblPaternityPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblAdoptionPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblAdoptionPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblAdoptionPaymentNIComp"))
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblAdoptionPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSubContractorTax"))
                {
                    rcmd.Parameters.Add("@dblSubContractorTax", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSubContractorTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSubContractorTax", System.Data.SqlDbType.Float).Value = 0d;
                }
                // lngFKUser is the one Int parameter placed inside the run of Float parameters; it
                // keeps the Int type and the 0 default despite its position.
                if (!vdrIRRemittanceExcludeCT.IsNull("lngFKUser"))
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = vdrIRRemittanceExcludeCT.lngFKUser;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUser", System.Data.SqlDbType.Int).Value = 0;
                }
                // The remaining columns are all Float with the 0d default, appended after
                // @lngFKUser; the object overload adds them in the same order.
                if (!vdrIRRemittanceExcludeCT.IsNull("dblOrdPatPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblOrdPatPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblAddPatPaymentRec"))
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblAddPatPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblOrdPatPaymentNIComp"))
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblOrdPatPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblAddPatPaymentNIComp"))
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblAddPatPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSSPRec2"))
                {
                    rcmd.Parameters.Add("@dblSSPRec2", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSSPRec2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRec2", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblNI2"))
                {
                    rcmd.Parameters.Add("@dblNI2", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblNI2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNI2", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSSPPaid2"))
                {
                    rcmd.Parameters.Add("@dblSSPPaid2", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSSPPaid2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPPaid2", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSharedPLRec"))
                {
                    rcmd.Parameters.Add("@dblSharedPLRec", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSharedPLRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSharedPLRec", System.Data.SqlDbType.Float).Value = 0d;
                }
                if (!vdrIRRemittanceExcludeCT.IsNull("dblSharedPLNIComp"))
                {
                    rcmd.Parameters.Add("@dblSharedPLNIComp", System.Data.SqlDbType.Float).Value = vdrIRRemittanceExcludeCT.dblSharedPLNIComp;
                }
                else
                {
                    // Last parameter of the set; after it the collection holds one parameter for
                    // each column tested above, each present whether or not its column was DBNull.
                    rcmd.Parameters.Add("@dblSharedPLNIComp", System.Data.SqlDbType.Float).Value = 0d;
                }

            }
            catch (System.Data.SqlClient.SqlException e1)
            {
                // A SqlException is handled apart from other exceptions, but both handlers end by
                // rethrowing the caught exception to the caller.
                e = false;
                throw e1;
            }
            catch (System.Exception e2)
            {
                // Anything else, such as an ArgumentException from IsNull on an unknown column
                // name, passes through here; parameters appended before the failure stay on the
                // command, so reusing that command for a retry adds their names again.
                e = false;
                throw e2;
            }

            // Reached only when every Add succeeded, so the value returned here is true.
            return e;

        }



        /// <summary>
        /// SetParameter.
        /// This function creates the parameter list used in the class.
        /// </summary>
        /// <param name="rcmd">Command Object.</param>
        /// <param name="vobjIRRemittanceExcludeCT">IRRemittanceExcludeCT data.</param>
        /// <param name="venmSQLOperation">Command type :eg. Add, Update, Delete etc.</param>
        /// <returns>Returns true</returns>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, IXVENOR.Lists.Table.IRRemittanceExcludeCT vobjIRRemittanceExcludeCT, clsEnum.enmSQLOperation venmSQLOperation )
        {
            // Reads the list-table object instead of a row: each member is compared with null, and
            // a null member gets the same default value the row overload uses for DBNull, so both
            // sources yield the same parameter names, types and defaults.
            bool e = true ;
	
            // As in the row overload this only appends to the command; nothing here writes to the
            // object.
            try 
            {		
                // The object itself must not be null: the first member read would throw
                // NullReferenceException, which the general handler rethrows before any parameter
                // has been added.
                if (vobjIRRemittanceExcludeCT.lngPKReportIRRemittance != null)
                {
                    rcmd.Parameters.Add("@lngPKReportIRRemittance",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngPKReportIRRemittance;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPKReportIRRemittance",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.lngFKLUPayFrequency != null)
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngFKLUPayFrequency;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.lngFKCompany != null)
                {
                    rcmd.Parameters.Add("@lngFKCompany",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngFKCompany;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.lngFKLUTaxYear != null)
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngFKLUTaxYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUTaxYear",System.Data.SqlDbType.Int).Value = 0;
                }
                // Members are read as properties rather than by column name string, so a property
                // missing or renamed in the list-table class shows up at compile time, unlike the
                // IsNull lookup in the row overload.
                if (vobjIRRemittanceExcludeCT.lngSection != null)
                {
                    rcmd.Parameters.Add("@lngSection",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngSection;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSection",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.lngPayPeriod != null)
                {
                    rcmd.Parameters.Add("@lngPayPeriod",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngPayPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayPeriod",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.lngSortOrder != null)
                {
                    rcmd.Parameters.Add("@lngSortOrder",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngSortOrder;
                }
                else
                {
                    rcmd.Parameters.Add("@lngSortOrder",System.Data.SqlDbType.Int).Value = 0;
                }
                // A null description becomes '' here too, so both overloads send an empty string
                // rather than NULL for a missing description.
                if (vobjIRRemittanceExcludeCT.strPayPeriodDesc != null)
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc",System.Data.SqlDbType.NVarChar).Value = vobjIRRemittanceExcludeCT.strPayPeriodDesc;
                }
                else
                {
                    rcmd.Parameters.Add("@strPayPeriodDesc",System.Data.SqlDbType.NVarChar).Value = "";
                }
                // The Float defaults in this overload are the int literal 0 rather than 0d; the
                // explicit SqlDbType.Float still declares each parameter as Float.
                if (vobjIRRemittanceExcludeCT.dblIncomeTax != null)
                {
                    rcmd.Parameters.Add("@dblIncomeTax",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblIncomeTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblIncomeTax",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSLoan != null)
                {
                    rcmd.Parameters.Add("@dblSLoan",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSLoan",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblTaxCredits != null)
                {
                    rcmd.Parameters.Add("@dblTaxCredits",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblTaxCredits;
                }
                else
                {
                    rcmd.Parameters.Add("@dblTaxCredits",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblNetNic != null)
                {
                    rcmd.Parameters.Add("@dblNetNic",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblNetNic;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNetNic",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSicknessPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSicknessPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSicknessPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblMaternityPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblMaternityPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblMaternityPaymentNIComp != null)
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblMaternityPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblMaternityPaymentNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblPaternityPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblPaternityPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblPaternityPaymentNIComp != null)
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblPaternityPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPaternityPaymentNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblAdoptionPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblAdoptionPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblAdoptionPaymentNIComp != null)
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblAdoptionPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAdoptionPaymentNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSubContractorTax != null)
                {
                    rcmd.Parameters.Add("@dblSubContractorTax",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSubContractorTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSubContractorTax",System.Data.SqlDbType.Float).Value = 0;
                }
                // As in the row overload, @lngFKUser stays Int in the middle of the Float run.
                if (vobjIRRemittanceExcludeCT.lngFKUser != null)
                {
                    rcmd.Parameters.Add("@lngFKUser",System.Data.SqlDbType.Int).Value = vobjIRRemittanceExcludeCT.lngFKUser;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKUser",System.Data.SqlDbType.Int).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblOrdPatPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblOrdPatPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblAddPatPaymentRec != null)
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblAddPatPaymentRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblOrdPatPaymentNIComp != null)
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblOrdPatPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblOrdPatPaymentNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblAddPatPaymentNIComp != null)
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblAddPatPaymentNIComp;
                }
                else
                {
                    rcmd.Parameters.Add("@dblAddPatPaymentNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSSPRec2 != null)
                {
                    rcmd.Parameters.Add("@dblSSPRec2",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSSPRec2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPRec2",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblNI2 != null)
                {
                    rcmd.Parameters.Add("@dblNI2",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblNI2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblNI2",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSSPPaid2 != null)
                {
                    rcmd.Parameters.Add("@dblSSPPaid2",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSSPPaid2;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSSPPaid2",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSharedPLRec != null)
                {
                    rcmd.Parameters.Add("@dblSharedPLRec",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSharedPLRec;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSharedPLRec",System.Data.SqlDbType.Float).Value = 0;
                }
                if (vobjIRRemittanceExcludeCT.dblSharedPLNIComp != null)
                {
                    rcmd.Parameters.Add("@dblSharedPLNIComp",System.Data.SqlDbType.Float).Value = vobjIRRemittanceExcludeCT.dblSharedPLNIComp;
                }
                else
                {
                    // Last default; the object overload ends with the same parameter as the row
                    // overload, so the two collections match name for name and in order.
                    rcmd.Parameters.Add("@dblSharedPLNIComp",System.Data.SqlDbType.Float).Value = 0;
                }
            }
            catch (System.Data.SqlClient.SqlException e1)
            {
                // Same rethrow handling as the row overload; a failure part-way through leaves the
                // earlier parameters on the command.
                e = false ;
                throw e1 ;
            }
            catch (System.Exception e2)
            {
                e = false ;
                throw e2 ;
            }
            // Only a call in which every Add succeeded gets here, so true is returned.
            return e ;
        }	


	}


}
