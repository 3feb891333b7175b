/*
 * Copies every field of a Company object into named parameters on a SqlCommand that the caller
 * supplies, ready for a company insert or update. The caller creates the command, passes it here
 * with the operation kind, and executes it afterwards; this method only appends parameters and
 * runs no SQL. The key parameter @lngPK is added only for Update, and every other field is added
 * for all operations. Null strings are sent as empty strings and a null logo as an empty byte
 * array, so those columns get empty values rather than database NULL. Any exception is rethrown,
 * so callers get either true or an exception.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Class to define parameters for the SetParameter procedure
    /// </summary>
    internal partial class clsDALCompanyParameter
    {
        /// <summary>
        /// Sets the Sql Command procedure to build the parameters for company
        /// </summary>
        /// <param name="rcmd">SqlCommand object or variable</param>
        /// <param name="vobjCompany">The company object that we want to work with</param>
        /// <param name="venmSQLOperation">The SQL operation that we want to perform</param>
        /// <returns></returns>
        public bool SetParameter(ref SqlCommand rcmd, Company vobjCompany, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Holds the result handed back at the end. It starts true and stays true when every
            // Add call succeeds. On any exception control leaves through a rethrow in a catch
            // block, so a caller sees either true or an exception and never a false result.
            bool retVal = true;

            // One try block covers the whole build. If a call throws partway through, the
            // parameters added before the failure stay in rcmd.Parameters, because nothing here
            // removes them. Each call also appends to the collection without clearing it first, so
            // calling this method twice on the same command leaves two copies of each name.
            try
            {
                //Primary Key if updating 
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Only an Update sends the primary key. For any other value of
                    // venmSQLOperation this parameter is absent, so the SQL run for those
                    // operations must not declare @lngPK as required. Example: an Update adds
                    // @lngPK and then @lngFKBankAccount, while any other operation starts directly
                    // at @lngFKBankAccount. SqlClient binds parameters by name, so the key being
                    // added first does not matter for binding.
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjCompany.lngPKCompany;
                }

                //--All remaining fields are also inserted/updated
                rcmd.Parameters.Add("@lngFKBankAccount", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKBankAccount;

                // Integer fields like this one go through unchanged, with no null or range check.
                // SqlDbType.Int is a 32-bit SQL integer, so a value outside that range fails when
                // the command executes, not at this Add call. Every field is sent on insert and
                // update alike, so a field the object never loaded is sent with whatever default
                // it holds.
                rcmd.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUPayFrequency;

                // Passed as a raw Int. Nothing here checks that the number matches an existing
                // lookup row; a wrong value surfaces only if the SQL or a database constraint
                // rejects it.
                rcmd.Parameters.Add("@lngFKLUBACSFileFormat", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUBACSFileFormat;

                rcmd.Parameters.Add("@lngFKContact", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKContact;

                // These foreign-key style values are independent of each other. Zero is passed
                // through like any other number, so whether zero means "none" depends on the SQL
                // that reads it.
                rcmd.Parameters.Add("@lngFKPayslipReport", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKPayslipReport;

                // Every string field from here on follows this pattern. A null property is
                // replaced by an empty string, so the column gets '' instead of NULL. Queries that
                // look for unset values should therefore compare with '' rather than use IS NULL.
                // Both branches add the same name and type, so exactly one @strGLCode is added
                // either way.
                if (vobjCompany.strGLCode == null)
                {
                    // No Size is given for these string parameters, so SqlClient works out the
                    // size from each value when the command executes. Example: the empty string
                    // here and a ten-character code in the else branch get different inferred
                    // sizes under the same parameter name.
                    rcmd.Parameters.Add("@strGLCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strGLCode", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strGLCode;
                }

                // The five length values and five position values that follow are separate Int
                // parameters. This method does not check that positions and lengths fit together
                // or lie within strGLCode, so overlapping or out-of-range pairs reach the database
                // unchanged.
                rcmd.Parameters.Add("@lngGLCodeCompanyLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeCompanyLength;

                rcmd.Parameters.Add("@lngGLCodeDivisionLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeDivisionLength;

                rcmd.Parameters.Add("@lngGLCodeDepartmentLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeDepartmentLength;

                rcmd.Parameters.Add("@lngGLCodeLocationLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeLocationLength;

                rcmd.Parameters.Add("@lngGLCodeEventLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeEventLength;

                // Positions are sent as given. Zero or negative numbers are not rejected here.
                rcmd.Parameters.Add("@lngGLCodeCompanyPosition", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeCompanyPosition;

                rcmd.Parameters.Add("@lngGLCodeDivisionPosition", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeDivisionPosition;

                rcmd.Parameters.Add("@lngGLCodeDepartmentPosition", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeDepartmentPosition;

                rcmd.Parameters.Add("@lngGLCodeLocationPosition", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeLocationPosition;

                rcmd.Parameters.Add("@lngGLCodeEventPosition", System.Data.SqlDbType.Int).Value = vobjCompany.lngGLCodeEventPosition;

                // NVarChar is the Unicode string type, so any character in the reference is sent
                // without code-page conversion. The same null-to-empty substitution applies as for
                // @strGLCode.
                if (vobjCompany.strVPCompanyRef == null)
                {
                    rcmd.Parameters.Add("@strVPCompanyRef", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVPCompanyRef", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strVPCompanyRef;
                }

                // A company with no name set is written with an empty name, not NULL. Nothing here
                // rejects that empty case, so any required-name rule must be enforced by the SQL
                // or by the caller before this point.
                if (vobjCompany.strCompanyName == null)
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyName", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCompanyName;
                }

                if (vobjCompany.strAddress1 == null)
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress1", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAddress1;
                }

                if (vobjCompany.strAddress2 == null)
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress2", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAddress2;
                }

                if (vobjCompany.strAddress3 == null)
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress3", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAddress3;
                }

                if (vobjCompany.strAddress4 == null)
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress4", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAddress4;
                }

                // The postcode is stored as free text with no format or case normalisation here;
                // what the object holds is what the column receives, apart from null becoming ''.
                if (vobjCompany.strPostcode == null)
                {
                    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostcode", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strPostcode;
                }

                if (vobjCompany.strCountry == null)
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCountry", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCountry;
                }

                // Phone numbers are strings, so leading zeros and spaces survive; sending them as
                // a number type would drop them.
                if (vobjCompany.strPhoneNumber == null)
                {
                    rcmd.Parameters.Add("@strPhoneNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPhoneNumber", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strPhoneNumber;
                }

                // The tax reference is sent as entered. No length or pattern check is made in this
                // method.
                if (vobjCompany.strTaxRef == null)
                {
                    rcmd.Parameters.Add("@strTaxRef", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTaxRef", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strTaxRef;
                }

                // The three AutoPay strings (reference, account number, customer number) are
                // substituted independently. One of them can be '' while the others hold values.
                if (vobjCompany.strAutoPayRef == null)
                {
                    rcmd.Parameters.Add("@strAutoPayRef", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoPayRef", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAutoPayRef;
                }

                if (vobjCompany.strAutoPayAcNo == null)
                {
                    rcmd.Parameters.Add("@strAutoPayAcNo", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoPayAcNo", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAutoPayAcNo;
                }

                if (vobjCompany.strAutoPayCustomerNumber == null)
                {
                    rcmd.Parameters.Add("@strAutoPayCustomerNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoPayCustomerNumber", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAutoPayCustomerNumber;
                }

                // Booleans are sent as Bit: true becomes 1 and false becomes 0.
                rcmd.Parameters.Add("@blnDepartment", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDepartment;

                rcmd.Parameters.Add("@blnDivision", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDivision;

                rcmd.Parameters.Add("@blnLocation", System.Data.SqlDbType.Bit).Value = vobjCompany.blnLocation;

                // The three view-by settings are Int, while the department, division and location
                // flags just above are Bit. They are separate columns, and neither set is derived
                // from the other here.
                rcmd.Parameters.Add("@lngViewByDepartment", System.Data.SqlDbType.Int).Value = vobjCompany.lngViewByDepartment;

                rcmd.Parameters.Add("@lngViewByDivision", System.Data.SqlDbType.Int).Value = vobjCompany.lngViewByDivision;

                rcmd.Parameters.Add("@lngViewByLocation", System.Data.SqlDbType.Int).Value = vobjCompany.lngViewByLocation;

                // The NIC method and the calculation type are raw integers. Which numbers are
                // valid is not checked in this method.
                rcmd.Parameters.Add("@lngNICMethod", System.Data.SqlDbType.Int).Value = vobjCompany.lngNICMethod;

                rcmd.Parameters.Add("@lngCalculationType", System.Data.SqlDbType.Int).Value = vobjCompany.lngCalculationType;

                rcmd.Parameters.Add("@blnSERelief", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSERelief;

                rcmd.Parameters.Add("@blnForenamesOnPayslip", System.Data.SqlDbType.Bit).Value = vobjCompany.blnForenamesOnPayslip;

                rcmd.Parameters.Add("@blnDisplayForenames", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDisplayForenames;

                rcmd.Parameters.Add("@blnShowPayMethod", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowPayMethod;

                rcmd.Parameters.Add("@blnPrintZeroNetPay", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPrintZeroNetPay;

                // Same null-to-empty handling. An unset permit and an explicitly blank permit are
                // indistinguishable once stored.
                if (vobjCompany.strEOYPermit == null)
                {
                    rcmd.Parameters.Add("@strEOYPermit", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYPermit", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYPermit;
                }

                // SqlDbType.Float is SQL Server's double-precision float. A decimal-looking value
                // such as 0.01 is stored as the nearest binary double, not as an exact decimal.
                rcmd.Parameters.Add("@dblRounding", System.Data.SqlDbType.Float).Value = vobjCompany.dblRounding;

                // The staff-number length is a plain Int with no lower or upper bound enforced
                // here.
                rcmd.Parameters.Add("@lngStaffNoLength", System.Data.SqlDbType.Int).Value = vobjCompany.lngStaffNoLength;

                rcmd.Parameters.Add("@blnPayPeriodsAccepted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPayPeriodsAccepted;

                // The closed and locked flags are written independently. Setting one does not
                // change the other in this method.
                rcmd.Parameters.Add("@blnClosed", System.Data.SqlDbType.Bit).Value = vobjCompany.blnClosed;

                rcmd.Parameters.Add("@blnLocked", System.Data.SqlDbType.Bit).Value = vobjCompany.blnLocked;

                rcmd.Parameters.Add("@blnTaxCodesUplifted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnTaxCodesUplifted;

                rcmd.Parameters.Add("@blnPrintSecurityPayslipBoxes", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPrintSecurityPayslipBoxes;

                // The sort flags below are all sent as given. Nothing here prevents more than one
                // of them from being true at the same time.
                rcmd.Parameters.Add("@blnSortByStaffNumber", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSortByStaffNumber;

                rcmd.Parameters.Add("@blnSortByStaffName", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSortByStaffName;

                rcmd.Parameters.Add("@blnSortByCurrentTaxPeriod", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSortByCurrentTaxPeriod;

                rcmd.Parameters.Add("@blnIncludeLeavers", System.Data.SqlDbType.Bit).Value = vobjCompany.blnIncludeLeavers;

                rcmd.Parameters.Add("@blnAlwaysExpandDisplayTree", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAlwaysExpandDisplayTree;

                // A raw Int option value, passed through unchanged.
                rcmd.Parameters.Add("@lngMigrationToNextTaxYear", System.Data.SqlDbType.Int).Value = vobjCompany.lngMigrationToNextTaxYear;

                rcmd.Parameters.Add("@blnSinglePayslipPerPage", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSinglePayslipPerPage;

                rcmd.Parameters.Add("@blnShowBACSHeader", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowBACSHeader;

                // The scheme type is sent as a raw integer here. @lngECONSchemeType further down
                // is a separate column and is not kept in step with it by this method.
                rcmd.Parameters.Add("@lngSchemeType", System.Data.SqlDbType.Int).Value = vobjCompany.lngSchemeType;

                // The base value and its suffix are stored in two columns. A null suffix becomes
                // '' without regard to whether the base is set.
                if (vobjCompany.strECON == null)
                {
                    rcmd.Parameters.Add("@strECON", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strECON", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strECON;
                }

                if (vobjCompany.strECONSuffix == null)
                {
                    rcmd.Parameters.Add("@strECONSuffix", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strECONSuffix", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strECONSuffix;
                }

                rcmd.Parameters.Add("@lngECONSchemeType", System.Data.SqlDbType.Int).Value = vobjCompany.lngECONSchemeType;

                // The SQL DateTime type covers a narrower range than .NET DateTime. A value
                // outside it, such as the .NET minimum value, is rejected when the command
                // executes rather than at this Add call.
                rcmd.Parameters.Add("@dtmLockedDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmLockedDate;

                // The lock flag, lock date and locked-by name are three independent values.
                // Nothing here keeps them consistent; for example, the name is not cleared when
                // blnLocked is false.
                if (vobjCompany.strLockedBy == null)
                {
                    rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLockedBy", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strLockedBy;
                }

                // The creation date comes from the object as the caller left it. This method does
                // not stamp the current time, so an update writes back whatever creation date the
                // object holds.
                rcmd.Parameters.Add("@dtmCreationDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmCreationDate;

                // The modification date is also taken as-is. It is not set to now here, so a
                // caller that wants it refreshed must do so before calling.
                rcmd.Parameters.Add("@dtmModificationDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmModificationDate;

                // A file path is stored as plain text. It is not checked for existence or
                // normalised here.
                if (vobjCompany.strBACSDefaultPath == null)
                {
                    rcmd.Parameters.Add("@strBACSDefaultPath", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBACSDefaultPath", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strBACSDefaultPath;
                }

                // Each of the display flags in this run maps to its own Bit column, and they are
                // independent.
                rcmd.Parameters.Add("@blnShowHolidayPay", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowHolidayPay;

                rcmd.Parameters.Add("@blnShowEmployersPension", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowEmployersPension;

                rcmd.Parameters.Add("@blnPrintSalutation", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPrintSalutation;

                rcmd.Parameters.Add("@blnSuppressTitles", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSuppressTitles;

                rcmd.Parameters.Add("@blnShowAddressOnPayrollLabels", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowAddressOnPayrollLabels;

                rcmd.Parameters.Add("@blnPayifNoHours", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPayifNoHours;

                // The holiday percentage is a Float. Whether it is held as a fraction or a whole
                // percentage is decided by how the object was filled; this method does no scaling.
                rcmd.Parameters.Add("@dblHolidayGPPer", System.Data.SqlDbType.Float).Value = vobjCompany.dblHolidayGPPer;

                // The gross pay limit is a Float and has no sign or range check here.
                rcmd.Parameters.Add("@dblGrossPayLimit", System.Data.SqlDbType.Float).Value = vobjCompany.dblGrossPayLimit;

                // The tree-view display order is an Int passed through unchanged.
                rcmd.Parameters.Add("@lngTreeViewDisplayOrder", System.Data.SqlDbType.Int).Value = vobjCompany.lngTreeViewDisplayOrder;

                rcmd.Parameters.Add("@blnShowHolidayCredits", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowHolidayCredits;

                // Both narrative strings follow the null-to-empty rule with NVarChar. Their length
                // is limited only by the column the SQL writes to.
                if (vobjCompany.strRemittersNarrative == null)
                {
                    rcmd.Parameters.Add("@strRemittersNarrative", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRemittersNarrative", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strRemittersNarrative;
                }

                if (vobjCompany.strBeneficiaryNarrative == null)
                {
                    rcmd.Parameters.Add("@strBeneficiaryNarrative", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBeneficiaryNarrative", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strBeneficiaryNarrative;
                }

                // The section page-throw flag and the flags after it are written as Bit values
                // exactly as held.
                rcmd.Parameters.Add("@blnPageThrowSections", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPageThrowSections;

                rcmd.Parameters.Add("@blnSupressSupercededP11", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSupressSupercededP11;

                rcmd.Parameters.Add("@blnParallelRun", System.Data.SqlDbType.Bit).Value = vobjCompany.blnParallelRun;

                rcmd.Parameters.Add("@blnBacsReportIncOpenedEmp", System.Data.SqlDbType.Bit).Value = vobjCompany.blnBacsReportIncOpenedEmp;

                // The go-live date is subject to the same SQL DateTime range limit as the other
                // date parameters.
                rcmd.Parameters.Add("@dtmGoLiveDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmGoLiveDate;

                // The tax district key is an Int with no lookup check here.
                rcmd.Parameters.Add("@lngFKTaxDistrict", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKTaxDistrict;

                // This company GL code is a separate field from @strGLCode above; the two are not
                // derived from each other in this method.
                if (vobjCompany.strCompanyGLCode == null)
                {
                    rcmd.Parameters.Add("@strCompanyGLCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyGLCode", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCompanyGLCode;
                }

                rcmd.Parameters.Add("@blnDisableHolCreditWarning", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDisableHolCreditWarning;

                rcmd.Parameters.Add("@blnCalcAuditNINetRebate", System.Data.SqlDbType.Bit).Value = vobjCompany.blnCalcAuditNINetRebate;

                //Suppress the titles on the payslip shading (for conversion cases)
                rcmd.Parameters.Add("@blnSuppressTitleShading", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSuppressTitleShading;

                // The Bit value is copied as held.
                rcmd.Parameters.Add("@blnHolCreditsIncStatPayments", System.Data.SqlDbType.Bit).Value = vobjCompany.blnHolCreditsIncStatPayments;

                // The sender ID and the authentication value are sent as ordinary NVarChar values.
                // This method applies no transformation to them, so they reach the database in the
                // form the object holds.
                if (vobjCompany.strSenderId == null)
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strSenderId;
                }

                if (vobjCompany.strAuthenicationValue == null)
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAuthenicationValue;
                }

                // The unique ID string gets '' when unset, so the SQL cannot tell a missing ID
                // from an empty one.
                if (vobjCompany.strP14UniqueID == null)
                {
                    rcmd.Parameters.Add("@strP14UniqueID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP14UniqueID", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strP14UniqueID;
                }

                // The acceptance flag is written with no link to the EOY status strings further
                // down.
                rcmd.Parameters.Add("@blnEOYAccepted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEOYAccepted;

                // The client number is text, so leading zeros are kept.
                if (vobjCompany.strClientNumber == null)
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strClientNumber", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strClientNumber;
                }

                // The company index is an Int, passed through without any uniqueness check here.
                rcmd.Parameters.Add("@lngCompanyIndex", System.Data.SqlDbType.Int).Value = vobjCompany.lngCompanyIndex;

                // The averaging period is a plain Int with no range check.
                rcmd.Parameters.Add("@lngAverageHoursPeriod", System.Data.SqlDbType.Int).Value = vobjCompany.lngAverageHoursPeriod;

                // The font size is a plain Int. Zero or negative values are not rejected here.
                rcmd.Parameters.Add("@lngFontSize", System.Data.SqlDbType.Int).Value = vobjCompany.lngFontSize;

                rcmd.Parameters.Add("@blnShowEeCostIRRem", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowEeCostIRRem;

                rcmd.Parameters.Add("@blnEmployeePayAdvice", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEmployeePayAdvice;

                // The section key is an Int, passed through like the other foreign-key style
                // values.
                rcmd.Parameters.Add("@lngFKSection", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKSection;

                // VarChar is a non-Unicode type. Characters outside the code page of the database
                // collation may be replaced during conversion, unlike the NVarChar fields above.
                if (vobjCompany.strEmailAddress == null)
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.VarChar).Value = vobjCompany.strEmailAddress;
                }

                // The account office reference and the account office are two separate NVarChar
                // columns, each with its own null-to-empty substitution.
                if (vobjCompany.strAccountOfficeRef == null)
                {
                    rcmd.Parameters.Add("@strAccountOfficeRef", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAccountOfficeRef", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAccountOfficeRef;
                }

                if (vobjCompany.strAccountOffice == null)
                {
                    rcmd.Parameters.Add("@strAccountOffice", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAccountOffice", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAccountOffice;
                }

                // This password goes as VarChar. The later @strEmailLoginPassword is a different
                // parameter of type NVarChar, and the two are not linked here.
                if (vobjCompany.strEmailPassword == null)
                {
                    rcmd.Parameters.Add("@strEmailPassword", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailPassword", System.Data.SqlDbType.VarChar).Value = vobjCompany.strEmailPassword;
                }

                // The cessation date follows the same SQL DateTime range rule as the other dates.
                rcmd.Parameters.Add("@dtmCessationDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmCessationDate;

                //--REL1.0.7.5 NOS entries
                rcmd.Parameters.Add("@blnFBI2Registered", System.Data.SqlDbType.Bit).Value = vobjCompany.blnFBI2Registered;

                // This flag and the narrative below are independent. The narrative is sent whether
                // the flag is true or false.
                rcmd.Parameters.Add("@blnCHAPSAdviceIndicator", System.Data.SqlDbType.Bit).Value = vobjCompany.blnCHAPSAdviceIndicator;

                // The narrative is NVarChar with the usual null-to-empty rule.
                if (vobjCompany.strCHAPSPaymentNarrative == null)
                {
                    rcmd.Parameters.Add("@strCHAPSPaymentNarrative", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCHAPSPaymentNarrative", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCHAPSPaymentNarrative;
                }

                // The correlation IDs, statuses and errors come in three groups, each ordered as
                // whole return, P35 part and P14 part. Every parameter name here must match the
                // SQL's declaration character for character, because SqlClient binds by name.
                if (vobjCompany.strEOYCorreleationID == null)
                {
                    rcmd.Parameters.Add("@strEOYCorreleationID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYCorreleationID", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYCorreleationID;
                }

                // A null status is stored as '', so code that reads the status cannot distinguish
                // "never submitted" from a blank status.
                if (vobjCompany.strEOYStatus == null)
                {
                    rcmd.Parameters.Add("@strEOYStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYStatus", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYStatus;
                }

                if (vobjCompany.strEOYP35PartCorreleationID == null)
                {
                    rcmd.Parameters.Add("@strEOYP35PartCorreleationID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP35PartCorreleationID", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP35PartCorreleationID;
                }

                if (vobjCompany.strEOYP35PartStatus == null)
                {
                    rcmd.Parameters.Add("@strEOYP35PartStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP35PartStatus", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP35PartStatus;
                }

                if (vobjCompany.strEOYP14PartCorreleationID == null)
                {
                    rcmd.Parameters.Add("@strEOYP14PartCorreleationID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP14PartCorreleationID", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP14PartCorreleationID;
                }

                if (vobjCompany.strEOYP14PartStatus == null)
                {
                    rcmd.Parameters.Add("@strEOYP14PartStatus", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP14PartStatus", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP14PartStatus;
                }

                // The error strings are mapped separately from the statuses, so an error text can
                // remain stored while the status changes, unless the caller clears it.
                if (vobjCompany.strEOYError == null)
                {
                    rcmd.Parameters.Add("@strEOYError", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYError", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYError;
                }

                if (vobjCompany.strEOYP35PartError == null)
                {
                    rcmd.Parameters.Add("@strEOYP35PartError", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP35PartError", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP35PartError;
                }

                if (vobjCompany.strEOYP14PartError == null)
                {
                    rcmd.Parameters.Add("@strEOYP14PartError", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEOYP14PartError", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEOYP14PartError;
                }

                // A Bit value, copied directly.
                rcmd.Parameters.Add("@blnYTDIRRem", System.Data.SqlDbType.Bit).Value = vobjCompany.blnYTDIRRem;

                // The five user-defined labels are mapped one by one. A null in any slot becomes
                // '' without affecting the other four.
                if (vobjCompany.strUserDefinedLabel1 == null)
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel1", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strUserDefinedLabel1;
                }

                if (vobjCompany.strUserDefinedLabel2 == null)
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel2", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strUserDefinedLabel2;
                }

                if (vobjCompany.strUserDefinedLabel3 == null)
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel3", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strUserDefinedLabel3;
                }

                if (vobjCompany.strUserDefinedLabel4 == null)
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel4", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strUserDefinedLabel4;
                }

                if (vobjCompany.strUserDefinedLabel5 == null)
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel5", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedLabel5", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strUserDefinedLabel5;
                }

                // The extension key is an Int passed through unchanged.
                rcmd.Parameters.Add("@lngFKCompanyExtension", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKCompanyExtension;

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnWindowedOHPZ1", System.Data.SqlDbType.Bit).Value = vobjCompany.blnWindowedOHPZ1;

                // The logo location is a VarChar path. It is stored separately from the image
                // bytes below, and nothing here checks that the two agree.
                if (vobjCompany.strLogoLocation == null)
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLogoLocation", System.Data.SqlDbType.VarChar).Value = vobjCompany.strLogoLocation;
                }

                // The logo is the only binary field. A null image becomes a zero-length byte
                // array, so the column holds empty binary rather than NULL. Code that reads it
                // back should treat length 0 as "no logo".
                if (vobjCompany.imgLogo == null)
                {
                    // SqlDbType.Image is the legacy variable-length binary type. No Size is set,
                    // so the length is taken from the array when the command runs, including 0 for
                    // this empty array.
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = new byte[] { };
                }
                else
                {
                    rcmd.Parameters.Add("@imgLogo", System.Data.SqlDbType.Image).Value = vobjCompany.imgLogo;
                }

                // The registration number, VAT number and account number below are all non-Unicode
                // VarChar with null-to-empty substitution.
                if (vobjCompany.strCoRegNo == null)
                {
                    rcmd.Parameters.Add("@strCoRegNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCoRegNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strCoRegNo;
                }

                if (vobjCompany.strVATNo == null)
                {
                    rcmd.Parameters.Add("@strVATNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVATNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strVATNo;
                }

                if (vobjCompany.strAccountNo == null)
                {
                    rcmd.Parameters.Add("@strAccountNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAccountNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strAccountNo;
                }

                // The stationery and non-disclosure flags are independent Bit values.
                rcmd.Parameters.Add("@blnPrePrintedStationary", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPrePrintedStationary;

                rcmd.Parameters.Add("@blnNonDisclosure", System.Data.SqlDbType.Bit).Value = vobjCompany.blnNonDisclosure;

                // The next invoice number is written as held. This method does not increment it,
                // so the caller owns the numbering.
                rcmd.Parameters.Add("@lngNextInvoiceNo", System.Data.SqlDbType.Int).Value = vobjCompany.lngNextInvoiceNo;

                // Payment terms, schedule and template are separate VarChar strings.
                if (vobjCompany.strPaymentTerms == null)
                {
                    rcmd.Parameters.Add("@strPaymentTerms", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPaymentTerms", System.Data.SqlDbType.VarChar).Value = vobjCompany.strPaymentTerms;
                }

                if (vobjCompany.strInvoiceSchedule == null)
                {
                    rcmd.Parameters.Add("@strInvoiceSchedule", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvoiceSchedule", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvoiceSchedule;
                }

                if (vobjCompany.strInvoiceTemplate == null)
                {
                    rcmd.Parameters.Add("@strInvoiceTemplate", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvoiceTemplate", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvoiceTemplate;
                }

                // An Int copied directly, with no range check.
                rcmd.Parameters.Add("@lngInvoiceLines", System.Data.SqlDbType.Int).Value = vobjCompany.lngInvoiceLines;

                // The invoice cell strings from here through @strInvCellCustomerAddress are all
                // VarChar with the same null-to-empty rule. They are stored as text, and nothing
                // here checks their format or uniqueness.
                if (vobjCompany.strInvCellEmployeeNo == null)
                {
                    rcmd.Parameters.Add("@strInvCellEmployeeNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellEmployeeNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellEmployeeNo;
                }

                if (vobjCompany.strInvCellEmployeeName == null)
                {
                    rcmd.Parameters.Add("@strInvCellEmployeeName", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellEmployeeName", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellEmployeeName;
                }

                if (vobjCompany.strInvCellPosition == null)
                {
                    rcmd.Parameters.Add("@strInvCellPosition", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellPosition", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellPosition;
                }

                if (vobjCompany.strInvCellDescription == null)
                {
                    rcmd.Parameters.Add("@strInvCellDescription", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellDescription", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellDescription;
                }

                // The rate, hours and value cells are strings, not numbers, so whatever text the
                // object holds is stored; no numeric parsing happens here.
                if (vobjCompany.strInvCellRate == null)
                {
                    rcmd.Parameters.Add("@strInvCellRate", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellRate", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellRate;
                }

                if (vobjCompany.strInvCellHours == null)
                {
                    rcmd.Parameters.Add("@strInvCellHours", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellHours", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellHours;
                }

                if (vobjCompany.strInvCellValue == null)
                {
                    rcmd.Parameters.Add("@strInvCellValue", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellValue", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellValue;
                }

                if (vobjCompany.strInvCellReference == null)
                {
                    rcmd.Parameters.Add("@strInvCellReference", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellReference", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellReference;
                }

                if (vobjCompany.strInvCellCoRegNo == null)
                {
                    rcmd.Parameters.Add("@strInvCellCoRegNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellCoRegNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellCoRegNo;
                }

                if (vobjCompany.strInvCellVATNo == null)
                {
                    rcmd.Parameters.Add("@strInvCellVATNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellVATNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellVATNo;
                }

                if (vobjCompany.strInvCellInvoiceNo == null)
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellInvoiceNo;
                }

                // The invoice date cell is also a string, not a DateTime, so the SQL DateTime
                // range rule does not apply to it.
                if (vobjCompany.strInvCellInvoiceDate == null)
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceDate", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceDate", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellInvoiceDate;
                }

                if (vobjCompany.strInvCellPONumber == null)
                {
                    rcmd.Parameters.Add("@strInvCellPONumber", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellPONumber", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellPONumber;
                }

                if (vobjCompany.strInvCellAccountNo == null)
                {
                    rcmd.Parameters.Add("@strInvCellAccountNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellAccountNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellAccountNo;
                }

                if (vobjCompany.strInvCellPaymentTerms == null)
                {
                    rcmd.Parameters.Add("@strInvCellPaymentTerms", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellPaymentTerms", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellPaymentTerms;
                }

                if (vobjCompany.strInvCellLogo == null)
                {
                    rcmd.Parameters.Add("@strInvCellLogo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellLogo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellLogo;
                }

                if (vobjCompany.strInvCellTotalNet == null)
                {
                    rcmd.Parameters.Add("@strInvCellTotalNet", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellTotalNet", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellTotalNet;
                }

                if (vobjCompany.strInvCellTotalVAT == null)
                {
                    rcmd.Parameters.Add("@strInvCellTotalVAT", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellTotalVAT", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellTotalVAT;
                }

                if (vobjCompany.strInvCellInvoiceTotal == null)
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceTotal", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceTotal", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellInvoiceTotal;
                }

                // An Int sits among the cell strings. It has no null substitution and no range
                // check.
                rcmd.Parameters.Add("@lngInvoiceDetailStartRow", System.Data.SqlDbType.Int).Value = vobjCompany.lngInvoiceDetailStartRow;

                if (vobjCompany.strInvCellInvoiceHeading == null)
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceHeading", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellInvoiceHeading", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellInvoiceHeading;
                }

                // The invoice folder path is VarChar and is not checked on disk.
                if (vobjCompany.strInvoiceFolder == null)
                {
                    rcmd.Parameters.Add("@strInvoiceFolder", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvoiceFolder", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvoiceFolder;
                }

                if (vobjCompany.strInvCellCustomerAddress == null)
                {
                    rcmd.Parameters.Add("@strInvCellCustomerAddress", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvCellCustomerAddress", System.Data.SqlDbType.VarChar).Value = vobjCompany.strInvCellCustomerAddress;
                }

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnSuppressTreeView", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSuppressTreeView;

                // The submission serial number is a string, so leading zeros are preserved.
                if (vobjCompany.strSubmissionSerialNo == null)
                {
                    rcmd.Parameters.Add("@strSubmissionSerialNo", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubmissionSerialNo", System.Data.SqlDbType.VarChar).Value = vobjCompany.strSubmissionSerialNo;
                }

                // An Int, copied directly.
                rcmd.Parameters.Add("@lngCompanyBacsNo", System.Data.SqlDbType.Int).Value = vobjCompany.lngCompanyBacsNo;

                rcmd.Parameters.Add("@blnShowERNI", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowERNI;

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnAllowHolAccRelease", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAllowHolAccRelease;

                // The template reference follows the VarChar null-to-empty rule.
                if (vobjCompany.strTemplateRef == null)
                {
                    rcmd.Parameters.Add("@strTemplateRef", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTemplateRef", System.Data.SqlDbType.VarChar).Value = vobjCompany.strTemplateRef;
                }

                // An Int identifier with no lookup check here.
                rcmd.Parameters.Add("@lngMAMUTCompanyDatabaseID", System.Data.SqlDbType.Int).Value = vobjCompany.lngMAMUTCompanyDatabaseID;

                //R2 - Converters and bacs dev.
                rcmd.Parameters.Add("@lngBasicPayAdjustment", System.Data.SqlDbType.Int).Value = vobjCompany.lngBasicPayAdjustment;

                // The flags in this run are independent Bit values, written exactly as the object
                // holds them.
                rcmd.Parameters.Add("@blnThreePartP45Stat", System.Data.SqlDbType.Bit).Value = vobjCompany.blnThreePartP45Stat;

                // The BACS payment type is a raw Int; its valid values are not checked here.
                rcmd.Parameters.Add("@lngBacsPaymentType", System.Data.SqlDbType.Int).Value = vobjCompany.lngBacsPaymentType;

                rcmd.Parameters.Add("@blnExcludeOnHold", System.Data.SqlDbType.Bit).Value = vobjCompany.blnExcludeOnHold;

                rcmd.Parameters.Add("@blnShowErsNIEarnOnCalcAudit", System.Data.SqlDbType.Bit).Value = vobjCompany.blnShowErsNIEarnOnCalcAudit;    

                rcmd.Parameters.Add("@blnPrintBoxesOnMasterMailer", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPrintBoxesOnMasterMailer;

                rcmd.Parameters.Add("@blnBankOfAmericaFormat", System.Data.SqlDbType.Bit).Value = vobjCompany.blnBankOfAmericaFormat;

                // NVarChar reference with the usual null-to-empty substitution.
                if (vobjCompany.strCMECReference == null)
                {
                    rcmd.Parameters.Add("@strCMECReference", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCMECReference", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCMECReference;
                }
                // The format flags are independent. Nothing here stops both this one and
                // @blnBankOfAmericaFormat from being true at the same time.
                rcmd.Parameters.Add("@blnDEOFormat", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDEOFormat;

                rcmd.Parameters.Add("@blnEncryptemail", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEncryptemail;
                
                rcmd.Parameters.Add("@blnSuppressAddressOPHZ", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSuppressAddressOPHZ;

                // The bank number is VarChar text, so leading zeros are kept.
                if (vobjCompany.strAPACSBACSNumber == null)
                {
                    rcmd.Parameters.Add("@strAPACSBACSNumber", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAPACSBACSNumber", System.Data.SqlDbType.VarChar).Value = vobjCompany.strAPACSBACSNumber;
                }

                // The reports folder is stored as a plain VarChar path.
                if (vobjCompany.strAutoReportsFolder == null)
                {
                    rcmd.Parameters.Add("@strAutoReportsFolder", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoReportsFolder", System.Data.SqlDbType.VarChar).Value = vobjCompany.strAutoReportsFolder;
                }

                // The e-mailing flag is written independently of the e-mail settings further down.
                rcmd.Parameters.Add("@blnEmailPayslipToEmp", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEmailPayslipToEmp;

                // A VarChar string with null becoming ''.
                if (vobjCompany.strPayFreqMigrated == null)
                {
                    rcmd.Parameters.Add("@strPayFreqMigrated", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayFreqMigrated", System.Data.SqlDbType.VarChar).Value = vobjCompany.strPayFreqMigrated;
                }
                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnSalaried", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSalaried;
                /////////RTI
                rcmd.Parameters.Add("@lngTargetPK", System.Data.SqlDbType.Int).Value = vobjCompany.lngTargetPK;

                // The enabled, onboarded and final-submission flags are independent Bit values.
                // Nothing here enforces an order between them.
                rcmd.Parameters.Add("@blnRTIEnabled", System.Data.SqlDbType.Bit).Value = vobjCompany.blnRTIEnabled;

                rcmd.Parameters.Add("@blnBACSTELIP", System.Data.SqlDbType.Bit).Value = vobjCompany.blnBACSTELIP;

                // The log key is an Int passed through unchanged.
                rcmd.Parameters.Add("@lngFKRTILog", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKRTILog;

                rcmd.Parameters.Add("@blnRTIOnboarded", System.Data.SqlDbType.Bit).Value = vobjCompany.blnRTIOnboarded;

                rcmd.Parameters.Add("@blnFinalSubmissionSubmitted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnFinalSubmissionSubmitted;

                rcmd.Parameters.Add("@blnIrregularPayment", System.Data.SqlDbType.Bit).Value = vobjCompany.blnIrregularPayment;

                // NChar is fixed-length Unicode. If the target column is also fixed-length, stored
                // values are padded with spaces, so the '' case may read back as a run of spaces.
                if (vobjCompany.strNormalHoursWorked == null)
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", System.Data.SqlDbType.NChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", System.Data.SqlDbType.NChar).Value = vobjCompany.strNormalHoursWorked;
                }

                rcmd.Parameters.Add("@blnHolidayHours", System.Data.SqlDbType.Bit).Value = vobjCompany.blnHolidayHours;

                // The holiday allowance is a Float.
                rcmd.Parameters.Add("@dblHolsAllowance", System.Data.SqlDbType.Float).Value = vobjCompany.dblHolsAllowance;

                rcmd.Parameters.Add("@lngFKLUPaymentMethod", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUPaymentMethod;

                // The pay rate and standard hours are Float values, so they are stored as binary
                // doubles.
                rcmd.Parameters.Add("@dblPayRate", System.Data.SqlDbType.Float).Value = vobjCompany.dblPayRate;

                rcmd.Parameters.Add("@dblStdHours", System.Data.SqlDbType.Float).Value = vobjCompany.dblStdHours;

                // The pension scheme type, NI code and pension fund keys are Int values with no
                // lookup check here.
                rcmd.Parameters.Add("@lngFKLUPensionSchemeType", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUPensionSchemeType;

                rcmd.Parameters.Add("@lngFKLUNICode", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUNICode;

                rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKPensionFund;

                // The fax number and website are NVarChar strings with null-to-empty substitution.
                if (vobjCompany.strFaxNumber == null)
                {
                    rcmd.Parameters.Add("@strFaxNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strFaxNumber", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strFaxNumber;
                }

                if (vobjCompany.strWebsite == null)
                {
                    rcmd.Parameters.Add("@strWebsite", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWebsite", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strWebsite;
                }

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnHMRCPaymentQuarterly", System.Data.SqlDbType.Bit).Value = vobjCompany.blnHMRCPaymentQuarterly;

                // The work times are a single VarChar string; any structure inside it is not
                // checked here.
                if (vobjCompany.strWorkTimes == null)
                {
                    rcmd.Parameters.Add("@strWorkTimes", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWorkTimes", System.Data.SqlDbType.VarChar).Value = vobjCompany.strWorkTimes;
                }

                // NText is the legacy large Unicode text type, so these texts are not size-limited
                // the way NVarChar columns can be. The null-to-empty rule still applies.
                if (vobjCompany.strQuarterlyRptText == null)
                {
                    rcmd.Parameters.Add("@strQuarterlyRptText", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strQuarterlyRptText", System.Data.SqlDbType.NText).Value = vobjCompany.strQuarterlyRptText;
                }

                if (vobjCompany.strQuartRptModified == null)
                {
                    rcmd.Parameters.Add("@strQuartRptModified", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strQuartRptModified", System.Data.SqlDbType.NText).Value = vobjCompany.strQuartRptModified;
                }

                // The signature is NText text, separate from the image logo.
                if (vobjCompany.strSignature == null)
                {
                    rcmd.Parameters.Add("@strSignature", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSignature", System.Data.SqlDbType.NText).Value = vobjCompany.strSignature;
                }

                rcmd.Parameters.Add("@blnPayDirect", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPayDirect;

                // The totals are Float values with no rounding applied in this method.
                rcmd.Parameters.Add("@dblTotalDue", System.Data.SqlDbType.Float).Value = vobjCompany.dblTotalDue;

                rcmd.Parameters.Add("@dblEOYTotalSSPRecovery", System.Data.SqlDbType.Float).Value = vobjCompany.dblEOYTotalSSPRecovery;

                // The footer is NVarChar with the usual substitution.
                if (vobjCompany.strFooter == null)
                {
                    rcmd.Parameters.Add("@strFooter", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strFooter", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strFooter;
                }

                // The bureau contact key is an Int, separate from @lngFKContact.
                rcmd.Parameters.Add("@lngFKContactBureau", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKContactBureau;

                rcmd.Parameters.Add("@blnTotalLinesOnUmbrella", System.Data.SqlDbType.Bit).Value = vobjCompany.blnTotalLinesOnUmbrella;

                // Both dates here are subject to the SQL DateTime range limit.
                rcmd.Parameters.Add("@dtmDutyStart", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmDutyStart;

                rcmd.Parameters.Add("@dtmDBPasingEnd", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmDBPasingEnd;

                // There are four separate postponement counts, one per frequency. The method does
                // not derive one from another, so each must already be set on the object.
                rcmd.Parameters.Add("@lngWeeklyPostponement", System.Data.SqlDbType.Int).Value = vobjCompany.lngWeeklyPostponement;

                rcmd.Parameters.Add("@lngTwoWeeklyPostponement", System.Data.SqlDbType.Int).Value = vobjCompany.lngTwoWeeklyPostponement;

                rcmd.Parameters.Add("@lngFourWeeklyPostponement", System.Data.SqlDbType.Int).Value = vobjCompany.lngFourWeeklyPostponement;

                rcmd.Parameters.Add("@lngMonthlyPostponement", System.Data.SqlDbType.Int).Value = vobjCompany.lngMonthlyPostponement;

                // The number of parts is a plain Int. It is not checked against the unique part ID
                // string that follows.
                rcmd.Parameters.Add("@lngEASNumberOfParts", System.Data.SqlDbType.Int).Value = vobjCompany.lngEASNumberOfParts;

                if (vobjCompany.strEASUniquePartID == null)
                {
                    rcmd.Parameters.Add("@strEASUniquePartID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEASUniquePartID", System.Data.SqlDbType.VarChar).Value = vobjCompany.strEASUniquePartID;
                }

                // A DateTime with the same range rule as the other dates.
                rcmd.Parameters.Add("@dtmEPSInactivityDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmEPSInactivityDate;

                // Passed as a raw Int; no range check is made here.
                rcmd.Parameters.Add("@lngAnnualTaxMonth", System.Data.SqlDbType.Int).Value = vobjCompany.lngAnnualTaxMonth;

                // A raw Int option value.
                rcmd.Parameters.Add("@lngHMRCPayment", System.Data.SqlDbType.Int).Value = vobjCompany.lngHMRCPayment;

                rcmd.Parameters.Add("@blnSplitPAYEScheme", System.Data.SqlDbType.Bit).Value = vobjCompany.blnSplitPAYEScheme;

                rcmd.Parameters.Add("@blnOnePageCalcAuditReport", System.Data.SqlDbType.Bit).Value = vobjCompany.blnOnePageCalcAuditReport;

                rcmd.Parameters.Add("@blnForiegnTaxDeduction", System.Data.SqlDbType.Bit).Value = vobjCompany.blnForiegnTaxDeduction;

                // This key is sent whether or not the flag just above is true, so the stored key
                // can be non-zero while the flag is false.
                rcmd.Parameters.Add("@lngFKAdditionDeductionForiegnTax", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKAdditionDeductionForiegnTax;

                rcmd.Parameters.Add("@blnAllowTalmevikToAssessWorkers", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAllowTalmevikToAssessWorkers;

                // An Int key, separate from @lngFKLUPensionSchemeType.
                rcmd.Parameters.Add("@lngFKAEPensionSchemeType", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKAEPensionSchemeType;

                // The anniversary date is copied as held. It is not recalculated from other dates
                // here.
                rcmd.Parameters.Add("@dtmThreeYearAnniversary", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmThreeYearAnniversary;

                rcmd.Parameters.Add("@blnStagingAssesmentRun", System.Data.SqlDbType.Bit).Value = vobjCompany.blnStagingAssesmentRun;

                // An Int value, passed through.
                rcmd.Parameters.Add("@lngEmploymentAllowance", System.Data.SqlDbType.Int).Value = vobjCompany.lngEmploymentAllowance;

                // The two UTR strings are stored separately, each with null becoming ''.
                if (vobjCompany.strCOTAXUTR == null)
                {
                    rcmd.Parameters.Add("@strCOTAXUTR", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCOTAXUTR", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCOTAXUTR;
                }

                if (vobjCompany.strSAUTR == null)
                {
                    rcmd.Parameters.Add("@strSAUTR", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSAUTR", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strSAUTR;
                }

                // The second bank account key is independent of @lngFKBankAccount.
                rcmd.Parameters.Add("@lngFKBankAccountHMRC", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKBankAccountHMRC;

                // These bank-related flags are Bit values written as given.
                rcmd.Parameters.Add("@blnUseBankForHMRCREpayments", System.Data.SqlDbType.Bit).Value = vobjCompany.blnUseBankForHMRCREpayments;

                rcmd.Parameters.Add("@blnBankAccountDetailsSentToHMRC", System.Data.SqlDbType.Bit).Value = vobjCompany.blnBankAccountDetailsSentToHMRC;

                // A DateTime subject to the SQL DateTime range.
                rcmd.Parameters.Add("@dtmEmpAllowSubmissionDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmEmpAllowSubmissionDate;

                rcmd.Parameters.Add("@blnMicroEmployerTempRelaxation", System.Data.SqlDbType.Bit).Value = vobjCompany.blnMicroEmployerTempRelaxation;

                rcmd.Parameters.Add("@blnPostponeAssessonStaging", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPostponeAssessonStaging;

                rcmd.Parameters.Add("@blnPostponeNewEmployees", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPostponeNewEmployees;

                rcmd.Parameters.Add("@blnEnableEJPostponement", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEnableEJPostponement;

                rcmd.Parameters.Add("@blnPRPalignedToTaxperiod", System.Data.SqlDbType.Bit).Value = vobjCompany.blnPRPalignedToTaxperiod;

                rcmd.Parameters.Add("@blnProRataAgreement", System.Data.SqlDbType.Bit).Value = vobjCompany.blnProRataAgreement;

                // A DateTime written as held, not derived from the staging flags around it.
                rcmd.Parameters.Add("@dtmDelayAssessmentDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmDelayAssessmentDate;

                // The four postponement counts for new employees are stored alongside, and
                // separately from, the general counts above.
                rcmd.Parameters.Add("@lngWeeklyPostponementNewEmp", System.Data.SqlDbType.Int).Value = vobjCompany.lngWeeklyPostponementNewEmp;

                rcmd.Parameters.Add("@lngTwoWeeklyPostponementNewEmp", System.Data.SqlDbType.Int).Value = vobjCompany.lngTwoWeeklyPostponementNewEmp;

                rcmd.Parameters.Add("@lngFourWeeklyPostponementNewEmp", System.Data.SqlDbType.Int).Value = vobjCompany.lngFourWeeklyPostponementNewEmp;

                rcmd.Parameters.Add("@lngMonthlyPostponementNewEmp", System.Data.SqlDbType.Int).Value = vobjCompany.lngMonthlyPostponementNewEmp;

                // A whole-group Int setting. It is stored next to the per-frequency counts, and
                // nothing here overrides them.
                rcmd.Parameters.Add("@lngPostponeAllNewEmps", System.Data.SqlDbType.Int).Value = vobjCompany.lngPostponeAllNewEmps;

                // The EJ counts form a third independent set of four.
                rcmd.Parameters.Add("@lngWeeklyPostponementEJ", System.Data.SqlDbType.Int).Value = vobjCompany.lngWeeklyPostponementEJ;

                rcmd.Parameters.Add("@lngTwoWeeklyPostponementEJ", System.Data.SqlDbType.Int).Value = vobjCompany.lngTwoWeeklyPostponementEJ;

                rcmd.Parameters.Add("@lngFourWeeklyPostponementEJ", System.Data.SqlDbType.Int).Value = vobjCompany.lngFourWeeklyPostponementEJ;

                rcmd.Parameters.Add("@lngMonthlyPostponementEJ", System.Data.SqlDbType.Int).Value = vobjCompany.lngMonthlyPostponementEJ;

                rcmd.Parameters.Add("@lngPostponeAllEJs", System.Data.SqlDbType.Int).Value = vobjCompany.lngPostponeAllEJs;

                // These postponement flags are Bit values with no dependency enforced between
                // them.
                rcmd.Parameters.Add("@blnDefineOwnPostponementOnStaging", System.Data.SqlDbType.Bit).Value = vobjCompany.blnDefineOwnPostponementOnStaging;

                rcmd.Parameters.Add("@blnWholeMonthPostponementOnNewEmp", System.Data.SqlDbType.Bit).Value = vobjCompany.blnWholeMonthPostponementOnNewEmp;

                rcmd.Parameters.Add("@blnWholeMonthPostponementOnEJ", System.Data.SqlDbType.Bit).Value = vobjCompany.blnWholeMonthPostponementOnEJ;

                // A raw Int option value.
                rcmd.Parameters.Add("@lngEffectiveDateOption", System.Data.SqlDbType.Int).Value = vobjCompany.lngEffectiveDateOption;

                // The delivery method is an Int. It is written whether or not the SMTP fields
                // below are filled.
                rcmd.Parameters.Add("@lngEmailDeliveryMethodEnum", System.Data.SqlDbType.Int).Value = vobjCompany.lngEmailDeliveryMethodEnum;

                // The SMTP server, port, login name, login password, sender name, SSL flag and
                // sender address are separate columns, and they are written together here. An
                // update therefore overwrites every one of them with the object's current values.
                if (vobjCompany.strEmailSmtpServer == null)
                {
                    rcmd.Parameters.Add("@strEmailSmtpServer", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailSmtpServer", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEmailSmtpServer;
                }

                // The port is a plain Int, with no check that it lies in the TCP port range.
                rcmd.Parameters.Add("@lngEmailSmtpPortNo", System.Data.SqlDbType.Int).Value = vobjCompany.lngEmailSmtpPortNo;

                if (vobjCompany.strEmailLoginName == null)
                {
                    rcmd.Parameters.Add("@strEmailLoginName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailLoginName", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEmailLoginName;
                }

                // The login password is sent as an NVarChar value exactly as the object holds it.
                if (vobjCompany.strEmailLoginPassword == null)
                {
                    rcmd.Parameters.Add("@strEmailLoginPassword", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailLoginPassword", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEmailLoginPassword;
                }

                if (vobjCompany.strEmailSenderName == null)
                {
                    rcmd.Parameters.Add("@strEmailSenderName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailSenderName", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEmailSenderName;
                }

                // A Float brought-forward amount.
                rcmd.Parameters.Add("@dblBFEmpAllowance", System.Data.SqlDbType.Float).Value = vobjCompany.dblBFEmpAllowance;

                // An Int period value with no range check.
                rcmd.Parameters.Add("@lngEASetAndEPSSubmittedPeriod", System.Data.SqlDbType.Int).Value = vobjCompany.lngEASetAndEPSSubmittedPeriod;

                // A Bit flag; true sends 1.
                rcmd.Parameters.Add("@blnEmailSmtpSSL", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEmailSmtpSSL;

                // The sender address is NVarChar, while @strEmailAddress earlier is VarChar; they
                // are separate columns.
                if (vobjCompany.strEmailSenderAddress == null)
                {
                    rcmd.Parameters.Add("@strEmailSenderAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailSenderAddress", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strEmailSenderAddress;
                }

                // A DateTime subject to the SQL DateTime range.
                rcmd.Parameters.Add("@dtmLastDateOfReportedInactivity", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmLastDateOfReportedInactivity;

                // The subject and message are NText, so long templates are not cut off by a
                // declared size here.
                if (vobjCompany.strEmailSubject == null)
                {
                    rcmd.Parameters.Add("@strEmailSubject", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailSubject", System.Data.SqlDbType.NText).Value = vobjCompany.strEmailSubject;
                }

                if (vobjCompany.strEmailMessage == null)
                {
                    rcmd.Parameters.Add("@strEmailMessage", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailMessage", System.Data.SqlDbType.NText).Value = vobjCompany.strEmailMessage;
                }

                // An Int key; @lngWFKPortalRegistration later uses BigInt instead.
                rcmd.Parameters.Add("@lngWPKCompany", System.Data.SqlDbType.Int).Value = vobjCompany.lngWPKCompany;

                // A raw Int status value.
                rcmd.Parameters.Add("@lngenmPortalRowStatus", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmPortalRowStatus;

                rcmd.Parameters.Add("@lngEABroughtForwardPeriod", System.Data.SqlDbType.Int).Value = vobjCompany.lngEABroughtForwardPeriod;

                // The action-plan, cost-analysis, data-verified and declaration flags are
                // independent Bit values. No order is enforced between them.
                rcmd.Parameters.Add("@blnAEActionPlanCreated", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAEActionPlanCreated;

                rcmd.Parameters.Add("@blnAECostAnalysisProduced", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAECostAnalysisProduced;

                rcmd.Parameters.Add("@blnAEEmployerDataVerified", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAEEmployerDataVerified;

                rcmd.Parameters.Add("@blnAEDeclarationOfComplianceSubmitted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAEDeclarationOfComplianceSubmitted;

                rcmd.Parameters.Add("@blnTalmevikToSubmitAEComms", System.Data.SqlDbType.Bit).Value = vobjCompany.blnTalmevikToSubmitAEComms;

                rcmd.Parameters.Add("@blnTalmevikToProduceAELetters", System.Data.SqlDbType.Bit).Value = vobjCompany.blnTalmevikToProduceAELetters;

                // These company e-mail texts are NText columns, separate from @strEmailSubject and
                // @strEmailMessage.
                if (vobjCompany.strCompanyEmailSubject == null)
                {
                    rcmd.Parameters.Add("@strCompanyEmailSubject", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyEmailSubject", System.Data.SqlDbType.NText).Value = vobjCompany.strCompanyEmailSubject;
                }

                if (vobjCompany.strCompanyEmailMessage == null)
                {
                    rcmd.Parameters.Add("@strCompanyEmailMessage", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyEmailMessage", System.Data.SqlDbType.NText).Value = vobjCompany.strCompanyEmailMessage;
                }

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnNestRetrieveCurrentSetupDetails", System.Data.SqlDbType.Bit).Value = vobjCompany.blnNestRetrieveCurrentSetupDetails;

                // The setting enum, day of month, week in month and day of week are each sent as
                // raw Int values. All four are written whatever setting is chosen, and nothing
                // here ties the day values to the selected setting.
                rcmd.Parameters.Add("@lngenmMonthlyPayslipDateSetting", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmMonthlyPayslipDateSetting;

                rcmd.Parameters.Add("@lngDayOfMonth", System.Data.SqlDbType.Int).Value = vobjCompany.lngDayOfMonth;

                rcmd.Parameters.Add("@lngenmWeekInMonth", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmWeekInMonth;

                rcmd.Parameters.Add("@lngenmDayOfWeek", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmDayOfWeek;

                // The notes use NText with '' in place of null.
                if (vobjCompany.strAutoEnrolmentNotes == null)
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentNotes", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentNotes", System.Data.SqlDbType.NText).Value = vobjCompany.strAutoEnrolmentNotes;
                }

                // A DateTime copied as held, not derived from @dtmThreeYearAnniversary.
                rcmd.Parameters.Add("@dtmNextThreeYearAnniversary", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmNextThreeYearAnniversary;

                // The invoice frequency, method, due days and chase level are Int values with no
                // range checks.
                rcmd.Parameters.Add("@lngFKLUInvoiceFrequency", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKLUInvoiceFrequency;

                rcmd.Parameters.Add("@lngenmInvoiceMethod", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmInvoiceMethod;

                rcmd.Parameters.Add("@lngInvoiceDueDays", System.Data.SqlDbType.Int).Value = vobjCompany.lngInvoiceDueDays;

                rcmd.Parameters.Add("@lngenmAutoChaseLevel", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmAutoChaseLevel;

                // The VAT and invoicing flags are independent Bit values.
                rcmd.Parameters.Add("@blnVATApplicable", System.Data.SqlDbType.Bit).Value = vobjCompany.blnVATApplicable;

                rcmd.Parameters.Add("@blnEnableInvoicing", System.Data.SqlDbType.Bit).Value = vobjCompany.blnEnableInvoicing;
                // The prefix and suffix are NVarChar strings. Each becomes '' when null, so an
                // unset prefix adds nothing to an invoice number built from them.
                if (vobjCompany.strInvoicePrefix == null)
                {
                    rcmd.Parameters.Add("@strInvoicePrefix", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvoicePrefix", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strInvoicePrefix;
                }

                if (vobjCompany.strInvoiceSuffix == null)
                {
                    rcmd.Parameters.Add("@strInvoiceSuffix", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strInvoiceSuffix", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strInvoiceSuffix;
                }

                // The seed is stored as given and is not compared with @lngNextInvoiceNo.
                rcmd.Parameters.Add("@lngInvoiceNumberSeed", System.Data.SqlDbType.Int).Value = vobjCompany.lngInvoiceNumberSeed;

                // A raw Int option value.
                rcmd.Parameters.Add("@lngenmPayPeriodPRPType", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmPayPeriodPRPType;

                // The four letter texts are NText, each with its own null-to-empty substitution.
                if (vobjCompany.strAutoEnrolmentLetter == null)
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentLetter", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentLetter", System.Data.SqlDbType.NText).Value = vobjCompany.strAutoEnrolmentLetter;
                }

                if (vobjCompany.strAutoEnrolmentInsert == null)
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentInsert", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentInsert", System.Data.SqlDbType.NText).Value = vobjCompany.strAutoEnrolmentInsert;
                }

                if (vobjCompany.strNonEnrolmentLetter == null)
                {
                    rcmd.Parameters.Add("@strNonEnrolmentLetter", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNonEnrolmentLetter", System.Data.SqlDbType.NText).Value = vobjCompany.strNonEnrolmentLetter;
                }

                if (vobjCompany.strPostponementLetter == null)
                {
                    rcmd.Parameters.Add("@strPostponementLetter", System.Data.SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostponementLetter", System.Data.SqlDbType.NText).Value = vobjCompany.strPostponementLetter;
                }

                // Both dates follow the SQL DateTime range rule.
                rcmd.Parameters.Add("@dtmLastSyncedWithPensionProvider", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmLastSyncedWithPensionProvider;

                rcmd.Parameters.Add("@dtmReEnrolmentDate", System.Data.SqlDbType.DateTime).Value = vobjCompany.dtmReEnrolmentDate;

                // NVarChar strings with null becoming ''.
                if (vobjCompany.strCompaniesHouseNumber == null)
                {
                    rcmd.Parameters.Add("@strCompaniesHouseNumber", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompaniesHouseNumber", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strCompaniesHouseNumber;
                }

                if (vobjCompany.strPensionsRegulatorLetterCode == null)
                {
                    rcmd.Parameters.Add("@strPensionsRegulatorLetterCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPensionsRegulatorLetterCode", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strPensionsRegulatorLetterCode;
                }

                // These two configuration flags are written as held.
                rcmd.Parameters.Add("@blnCompanyAutoEnrolmentSettingsSelected", System.Data.SqlDbType.Bit).Value = vobjCompany.blnCompanyAutoEnrolmentSettingsSelected;

                rcmd.Parameters.Add("@blnQualifyingEarningsConfigured", System.Data.SqlDbType.Bit).Value = vobjCompany.blnQualifyingEarningsConfigured;

                // A raw Int option value.
                rcmd.Parameters.Add("@lngenmNetToGrossPensionOperation", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmNetToGrossPensionOperation;

                // The accounting reference is NVarChar with the usual substitution.
                if (vobjCompany.strAccountingReference == null)
                {
                    rcmd.Parameters.Add("@strAccountingReference", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAccountingReference", System.Data.SqlDbType.NVarChar).Value = vobjCompany.strAccountingReference;
                }

                // A raw Int option value.
                rcmd.Parameters.Add("@lngenmBillingModel", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmBillingModel;

                // This is the only BigInt parameter. It is a 64-bit SQL integer, so a value above
                // the 32-bit range is accepted here, unlike every Int parameter in this method.
                rcmd.Parameters.Add("@lngWFKPortalRegistration", System.Data.SqlDbType.BigInt).Value = vobjCompany.lngWFKPortalRegistration;

                // The levy claim status is an Int. The levy amounts that follow are Float values
                // with no rounding applied.
                rcmd.Parameters.Add("@lngenmApprenticeLevyClaimStatus", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmApprenticeLevyClaimStatus;

                rcmd.Parameters.Add("@dblApprenticeLevyAllowance", System.Data.SqlDbType.Float).Value = vobjCompany.dblApprenticeLevyAllowance;

                rcmd.Parameters.Add("@dblBFApprenticeLevyPaid", System.Data.SqlDbType.Float).Value = vobjCompany.dblBFApprenticeLevyPaid;

                // An Int period, passed through unchanged.
                rcmd.Parameters.Add("@lngApprenticeLevyBFPeriod", System.Data.SqlDbType.Int).Value = vobjCompany.lngApprenticeLevyBFPeriod;

                rcmd.Parameters.Add("@blnAERedeclarationOfComplianceSubmitted", System.Data.SqlDbType.Bit).Value = vobjCompany.blnAERedeclarationOfComplianceSubmitted;

                // The discount amount is a Float, with no sign check here.
                rcmd.Parameters.Add("@dblInvoiceDiscountAmount", System.Data.SqlDbType.Float).Value = vobjCompany.dblInvoiceDiscountAmount;

                rcmd.Parameters.Add("@blnBasicPlusHolidayInUmbrellaEarnings", System.Data.SqlDbType.Bit).Value = vobjCompany.blnBasicPlusHolidayInUmbrellaEarnings;

                // The two override values are Float values stored separately from the calculated
                // levy amounts above. This method does not choose between them.
                rcmd.Parameters.Add("@dblApprenticeLevyOverride", System.Data.SqlDbType.Float).Value = vobjCompany.dblApprenticeLevyOverride;

                rcmd.Parameters.Add("@dblApprenticeLevyAllowanceOverride", System.Data.SqlDbType.Float).Value = vobjCompany.dblApprenticeLevyAllowanceOverride;

                rcmd.Parameters.Add("@lngenmInvoiceDateOption", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmInvoiceDateOption;

                // The BACS reference is non-Unicode VarChar, so characters outside the collation's
                // code page may not survive the conversion.
                if (vobjCompany.strBACSReference == null)
                {
                    rcmd.Parameters.Add("@strBACSReference", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBACSReference", System.Data.SqlDbType.VarChar).Value = vobjCompany.strBACSReference;
                }

                rcmd.Parameters.Add("@lngenmPortalSynchronisation", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmPortalSynchronisation;

                // The previous-year key is an Int with no check that it differs from this
                // company's own key.
                rcmd.Parameters.Add("@lngFKCompanyPreviousYear", System.Data.SqlDbType.Int).Value = vobjCompany.lngFKCompanyPreviousYear;

                // The portal access settings and release timings are raw Int values written one by
                // one.
                rcmd.Parameters.Add("@lngenmEmployeePortalAccess", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmEmployeePortalAccess;

                rcmd.Parameters.Add("@lngenmEmployeePayslipReleaseTiming", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmEmployeePayslipReleaseTiming;

                rcmd.Parameters.Add("@lngenmEmployeeP60ReleaseTiming", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmEmployeeP60ReleaseTiming;

                rcmd.Parameters.Add("@lngenmEmployeeP45ReleaseTiming", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmEmployeeP45ReleaseTiming;

                rcmd.Parameters.Add("@lngenmPayslipType", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmPayslipType;

                rcmd.Parameters.Add("@lngenmCompanyPortalAccess", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmCompanyPortalAccess;

                rcmd.Parameters.Add("@lngenmAllowCompanyToSetRemittancePaid", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmAllowCompanyToSetRemittancePaid;

                // A Bit flag written as held.
                rcmd.Parameters.Add("@blnUsePayrollGroupsForReportDistribution", System.Data.SqlDbType.Bit).Value = vobjCompany.blnUsePayrollGroupsForReportDistribution;

                // The ID string follows the VarChar null-to-empty rule, so an unset ID is stored
                // as ''.
                if (vobjCompany.strID == null)
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjCompany.strID;
                }

                // This is the last parameter added. The set is complete only when execution gets
                // past this line, and an Update carries exactly one more parameter, @lngPK, than
                // any other operation.
                rcmd.Parameters.Add("@lngenmTriAnnualReEnrolmentType", System.Data.SqlDbType.Int).Value = vobjCompany.lngenmTriAnnualReEnrolmentType;

            }
            catch (SqlException se)
            {
                // Marks failure before the rethrow below. A SqlException here would come from
                // SqlClient while building parameters, because no SQL is executed in this method.
                retVal = false;
                // The exception propagates to the caller, and the parameters added before it stay
                // on rcmd.
                throw se;
            }
            catch (Exception e)
            {
                // Any other failure also comes here. Example: with a null vobjCompany on an
                // insert, the Add call on the left of the first assignment runs before the right
                // side is read, so @lngFKBankAccount is already in the collection without a value
                // when the NullReferenceException is raised.
                retVal = false;
                // Rethrows the same way as the SqlException path, leaving the partly filled
                // collection on rcmd.
                throw e;
            }

            // Reached only when every Add has succeeded, so the value returned here is true.
            return retVal;
        }
    }
}
