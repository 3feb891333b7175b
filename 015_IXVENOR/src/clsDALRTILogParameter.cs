/*
 * Fills a SqlCommand's parameter collection with one named, typed SQL parameter for each RTI log
 * column, taken either from a typed dataset row or from a Lists.Table.RTILog object. Both
 * overloads add the same 34 column parameters in the same order, plus @lngPK ahead of them when
 * the operation is Update. The command is built by the caller, which then runs it with the
 * parameters added here. The row overload swaps every null column for a fixed default. The object
 * overload passes the field values through, except that null strings become empty strings.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Keeps no fields and no state between calls, so one instance can fill any number of commands;
    /// all of its work happens in the two SetParameter overloads.
    /// </summary>
    internal class clsDALRTILogParameter
    {
        /// <summary>
        /// Adds parameters for a typed tblRTILogRow. Each column is tested with DataRow.IsNull
        /// before its typed property is read, and a null column gets a fixed default instead. This
        /// overload therefore never hands DBNull to the command: null ints become 0, strings "",
        /// doubles 0.0, the bit false, and dates clsDefaultColumnValues.dtm_DEFAULT_VALUE.
        /// </summary>
        public bool SetParameter
        (
            ref SqlCommand rcmd,
            Datasets.Standard.dstRTILog.tblRTILogRow vdrRTILog,
            clsEnum.enmSQLOperation venmSQLOperation
        )
        {
            // Starts as true and is what the method returns; the catch blocks rethrow, so a caller
            // that gets a value back always gets true.
            bool blnRetValue = true;

            // Every Parameters.Add call below appends a new parameter and never replaces one, so a
            // command passed in twice ends up holding two parameters of each name.
            try
            {

                // Only Update needs the primary key to find the row to change; any other operation
                // leaves @lngPK off, so Update yields 35 parameters and any other operation 34.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read from the row with no IsNull check, so the row must hold a
                    // key when the operation is Update.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrRTILog.lngPKRTILog;
                }

                // Foreign keys

                if (!vdrRTILog.IsNull("lngFKCompany"))
                {
                    // Reading the typed property of a DBNull column in a generated typed row
                    // throws, which is why the IsNull test must come first.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrRTILog.lngFKCompany;
                }
                else
                {
                    // A null company key is sent as 0, not DBNull, so the SQL that runs this
                    // command sees 0 wherever the row had no company.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                }

                // Division, department, location and employee follow the same rule as company: the
                // key value when present, otherwise 0.
                if (!vdrRTILog.IsNull("lngFKDivision"))
                {
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vdrRTILog.lngFKDivision;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = 0;
                }

                if (!vdrRTILog.IsNull("lngFKDepartment"))
                {
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vdrRTILog.lngFKDepartment;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = 0;
                }

                if (!vdrRTILog.IsNull("lngFKLocation"))
                {
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vdrRTILog.lngFKLocation;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = 0;
                }

                // Example: a row whose lngFKEmployee is DBNull produces @lngFKEmployee = 0 with
                // type Int.
                if (!vdrRTILog.IsNull("lngFKEmployee"))
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrRTILog.lngFKEmployee;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                }
                

                // Non Foreign keys
                if (!vdrRTILog.IsNull("strRTIMessageType"))
                {
                    // Message type and status are sent as NChar, whereas error message,
                    // correlation ID and the company key list use NVarChar; each must match the
                    // type the receiving SQL declares.
                    rcmd.Parameters.Add("@strRTIMessageType", SqlDbType.NChar).Value = vdrRTILog.strRTIMessageType;
                }
                else
                {
                    rcmd.Parameters.Add("@strRTIMessageType", SqlDbType.NChar).Value = "";//Default value is Empty string for string datatype
                }

                // The three lifecycle dates share one fallback value,
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE, so a null date here is sent as that
                // constant and not as DBNull.
                if (!vdrRTILog.IsNull("dtmDateCreated"))
                {
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vdrRTILog.dtmDateCreated;
                }
                else
                {
                    // Any SQL that needs to tell "no date" apart must compare against this same
                    // constant.
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                if (!vdrRTILog.IsNull("dtmDateSubmitted"))
                {
                    rcmd.Parameters.Add("@dtmDateSubmitted", SqlDbType.DateTime).Value = vdrRTILog.dtmDateSubmitted;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateSubmitted", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                if (!vdrRTILog.IsNull("dtmDateResponseReceived"))
                {
                    rcmd.Parameters.Add("@dtmDateResponseReceived", SqlDbType.DateTime).Value = vdrRTILog.dtmDateResponseReceived;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateResponseReceived", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                // Start and end period are plain Int values; a null period becomes 0 just like the
                // null foreign keys.
                if (!vdrRTILog.IsNull("lngStartPeriod"))
                {
                    rcmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = vdrRTILog.lngStartPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = 0;//Default value is 0(zero)
                }

                if (!vdrRTILog.IsNull("lngEndPeriod"))
                {
                    rcmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vdrRTILog.lngEndPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = 0;//Default value is 0(zero)
                }

                // A null status is stored as an empty string, so after a save a status that was
                // never set reads back as empty text rather than null.
                if (!vdrRTILog.IsNull("strStatus"))
                {
                    rcmd.Parameters.Add("@strStatus", SqlDbType.NChar).Value = vdrRTILog.strStatus;
                }
                else
                {
                    rcmd.Parameters.Add("@strStatus", SqlDbType.NChar).Value = "";//Default value is Empty string for string datatype
                }

                // NVarChar is used for the error message, so its length follows the text given.
                if (!vdrRTILog.IsNull("strErrorMessage"))
                {
                    rcmd.Parameters.Add("@strErrorMessage", SqlDbType.NVarChar).Value = vdrRTILog.strErrorMessage;
                }
                else
                {
                    rcmd.Parameters.Add("@strErrorMessage", SqlDbType.NVarChar).Value = "";//Default value is Empty string for string datatype
                }

                // A null correlation ID is sent as an empty string.
                if (!vdrRTILog.IsNull("strRTICorrelationID"))
                {
                    rcmd.Parameters.Add("@strRTICorrelationID", SqlDbType.NVarChar).Value = vdrRTILog.strRTICorrelationID;
                }
                else
                {
                    rcmd.Parameters.Add("@strRTICorrelationID", SqlDbType.NVarChar).Value = "";//Default value is Empty string for string datatype
                }

                // Pay frequency is an Int key and falls back to 0 like the other foreign keys.
                if (!vdrRTILog.IsNull("lngFKLUPayFrequency"))
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vdrRTILog.lngFKLUPayFrequency;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = 0;
                }

                // The company keys arrive as one string value and are passed on unchanged; nothing
                // here splits or checks them.
                if (!vdrRTILog.IsNull("strPKsOfCompaniesWithSameTaxRef"))
                {
                    rcmd.Parameters.Add("@strPKsOfCompaniesWithSameTaxRef", SqlDbType.NVarChar).Value = vdrRTILog.strPKsOfCompaniesWithSameTaxRef;
                }
                else
                {
                    rcmd.Parameters.Add("@strPKsOfCompaniesWithSameTaxRef", SqlDbType.NVarChar).Value = "";//Default value is Empty string for string datatype
                }

                // The money figures use SqlDbType.Float, which carries a .NET double; the literal
                // 0.0 keeps the fallback a double too.
                if (!vdrRTILog.IsNull("dblFPSYTDTax"))
                {
                    rcmd.Parameters.Add("@dblFPSYTDTax", SqlDbType.Float).Value = vdrRTILog.dblFPSYTDTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDTax", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                // Student loan, employer NI, employee NI and liability year-to-date figures each
                // fall back to 0.0 when the column is null.
                if (!vdrRTILog.IsNull("dblFPSYTDStudentLoan"))
                {
                    rcmd.Parameters.Add("@dblFPSYTDStudentLoan", SqlDbType.Float).Value = vdrRTILog.dblFPSYTDStudentLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDStudentLoan", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSYTDErNI"))
                {
                    rcmd.Parameters.Add("@dblFPSYTDErNI", SqlDbType.Float).Value = vdrRTILog.dblFPSYTDErNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDErNI", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSYTDEeNI"))
                {
                    rcmd.Parameters.Add("@dblFPSYTDEeNI", SqlDbType.Float).Value = vdrRTILog.dblFPSYTDEeNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDEeNI", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSYTDLiability"))
                {
                    rcmd.Parameters.Add("@dblFPSYTDLiability", SqlDbType.Float).Value = vdrRTILog.dblFPSYTDLiability;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDLiability", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                // The FPSTP group of five amounts follows the same null-to-0.0 rule as the FPSYTD
                // group above it.
                if (!vdrRTILog.IsNull("dblFPSTPTax"))
                {
                    rcmd.Parameters.Add("@dblFPSTPTax", SqlDbType.Float).Value = vdrRTILog.dblFPSTPTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPTax", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSTPStudentLoan"))
                {
                    rcmd.Parameters.Add("@dblFPSTPStudentLoan", SqlDbType.Float).Value = vdrRTILog.dblFPSTPStudentLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPStudentLoan", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSTPErNI"))
                {
                    rcmd.Parameters.Add("@dblFPSTPErNI", SqlDbType.Float).Value = vdrRTILog.dblFPSTPErNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPErNI", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSTPEeNI"))
                {
                    rcmd.Parameters.Add("@dblFPSTPEeNI", SqlDbType.Float).Value = vdrRTILog.dblFPSTPEeNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPEeNI", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblFPSTPLiability"))
                {
                    rcmd.Parameters.Add("@dblFPSTPLiability", SqlDbType.Float).Value = vdrRTILog.dblFPSTPLiability;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPLiability", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                // The four EPS amounts, deduction, NIC holiday, total recovery and total
                // compensation, each become 0.0 when null.
                if (!vdrRTILog.IsNull("dblEPSCISDedn"))
                {
                    rcmd.Parameters.Add("@dblEPSCISDedn", SqlDbType.Float).Value = vdrRTILog.dblEPSCISDedn;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSCISDedn", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblEPSNICHol"))
                {
                    rcmd.Parameters.Add("@dblEPSNICHol", SqlDbType.Float).Value = vdrRTILog.dblEPSNICHol;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSNICHol", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblEPSTotalRecovery"))
                {
                    rcmd.Parameters.Add("@dblEPSTotalRecovery", SqlDbType.Float).Value = vdrRTILog.dblEPSTotalRecovery;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSTotalRecovery", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                if (!vdrRTILog.IsNull("dblEPSTotalCompensation"))
                {
                    rcmd.Parameters.Add("@dblEPSTotalCompensation", SqlDbType.Float).Value = vdrRTILog.dblEPSTotalCompensation;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSTotalCompensation", SqlDbType.Float).Value = 0.0;//Default value is 0
                }

                // Both inactivity dates use the same default date constant as the lifecycle dates
                // when null.
                if (!vdrRTILog.IsNull("dtmInactivityFromDate"))
                {
                    rcmd.Parameters.Add("@dtmInactivityFromDate", SqlDbType.DateTime).Value = vdrRTILog.dtmInactivityFromDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmInactivityFromDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                if (!vdrRTILog.IsNull("dtmInactivityToDate"))
                {
                    rcmd.Parameters.Add("@dtmInactivityToDate", SqlDbType.DateTime).Value = vdrRTILog.dtmInactivityToDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmInactivityToDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }

                // The flag is sent as Bit; a null column is treated as false, so a saved row
                // cannot tell "not set" apart from false.
                if (!vdrRTILog.IsNull("blnDeclarationsSubmitted"))
                {
                    rcmd.Parameters.Add("@blnDeclarationsSubmitted", SqlDbType.Bit).Value = vdrRTILog.blnDeclarationsSubmitted;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeclarationsSubmitted", SqlDbType.Bit).Value = false;
                }

                // The link to another RTI log row is an Int key and becomes 0 when null, matching
                // the other foreign keys.
                if (!vdrRTILog.IsNull("lngFKRTILogPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKRTILogPreviousYear", SqlDbType.Int).Value = vdrRTILog.lngFKRTILogPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKRTILogPreviousYear", SqlDbType.Int).Value = 0;
                }
            }
            catch (SqlException sqx)
            {
                // This assignment and the one in the next catch come before a rethrow, so they
                // never reach the caller.
                blnRetValue = false;
                // Errors raised while parameters are being added go back to the caller; parameters
                // added before the failure stay on the command.
                throw sqx;
            }
            catch (Exception ex)
            {
                // Any other error, such as a column name that IsNull cannot find, also goes back
                // to the caller.
                blnRetValue = false;
                throw ex;
            }
            // Reached only when all parameters were added, so this returns true.
            return blnRetValue;
        }

        /// <summary>
        /// Adds the same parameters from a Lists.Table.RTILog object. The object has no IsNull, so
        /// each field is tested against 0, null or false. For every field except the strings, both
        /// branches assign the field as it stands, so the value sent is the field's own value
        /// whatever the test gives.
        /// </summary>
        public bool SetParameter
        (
            ref SqlCommand rcmd,
            Lists.Table.RTILog vobjRTILog,
            clsEnum.enmSQLOperation venmSQLOperation

        )
        {
            // Same role as in the row overload: true is returned on success, and failures surface
            // as rethrown exceptions.
            bool blnRetValue = true;

            try
            {

                // The parameter order and names match the row overload, so the same SQL can take a
                // command filled by either one.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is taken from the object as is; for Update it must already hold the
                    // key of the row to change.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjRTILog.lngPKRTILog;
                }

                // Foreign keys

                if (vobjRTILog.lngFKCompany != 0)
                {
                    // Example: lngFKCompany = 12 takes this branch and sends 12; lngFKCompany = 0
                    // takes the else branch and sends 0.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjRTILog.lngFKCompany;
                }
                else
                {
                    // This branch sends the field itself, so the 0 seen by the test is the value
                    // that goes to the command.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjRTILog.lngFKCompany;
                }

                // Division, department, location and employee behave like company: the field's
                // value is sent whether or not it is 0.
                if (vobjRTILog.lngFKDivision != 0)
                {
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vobjRTILog.lngFKDivision;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vobjRTILog.lngFKDivision;
                }

                if (vobjRTILog.lngFKDepartment != 0)
                {
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjRTILog.lngFKDepartment;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjRTILog.lngFKDepartment;
                }

                if (vobjRTILog.lngFKLocation != 0)
                {
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vobjRTILog.lngFKLocation;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vobjRTILog.lngFKLocation;
                }

                if (vobjRTILog.lngFKEmployee != 0)
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjRTILog.lngFKEmployee;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjRTILog.lngFKEmployee;
                }


                // Non Foreign keys
                if (vobjRTILog.strRTIMessageType != null)
                {
                    // Strings are the only fields where the branch changes the value sent: a
                    // non-null string goes through as it is.
                    rcmd.Parameters.Add("@strRTIMessageType", SqlDbType.NChar).Value = vobjRTILog.strRTIMessageType;
                }
                else
                {
                    // A null message type is replaced by an empty string, matching the row
                    // overload.
                    rcmd.Parameters.Add("@strRTIMessageType", SqlDbType.NChar).Value = "";//Default value is Empty string for string datatype
                }

                // Both branches assign dtmDateCreated, so whatever the field holds is sent; unlike
                // the row overload, no default date constant is used here.
                if (vobjRTILog.dtmDateCreated != null)
                {
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vobjRTILog.dtmDateCreated;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vobjRTILog.dtmDateCreated;
                }

                if (vobjRTILog.dtmDateSubmitted != null)
                {
                    rcmd.Parameters.Add("@dtmDateSubmitted", SqlDbType.DateTime).Value = vobjRTILog.dtmDateSubmitted;
                }
                else
                {
                    // The submitted date is passed through from the object in either branch.
                    rcmd.Parameters.Add("@dtmDateSubmitted", SqlDbType.DateTime).Value = vobjRTILog.dtmDateSubmitted;
                }

                if (vobjRTILog.dtmDateResponseReceived != null)
                {
                    rcmd.Parameters.Add("@dtmDateResponseReceived", SqlDbType.DateTime).Value = vobjRTILog.dtmDateResponseReceived;
                }
                else
                {
                    // The response date is passed through the same way.
                    rcmd.Parameters.Add("@dtmDateResponseReceived", SqlDbType.DateTime).Value = vobjRTILog.dtmDateResponseReceived;
                }

                // Start and end period are sent as stored, including 0.
                if (vobjRTILog.lngStartPeriod != 0)
                {
                    rcmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = vobjRTILog.lngStartPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = vobjRTILog.lngStartPeriod;//Default value is 0(zero)
                }

                if (vobjRTILog.lngEndPeriod != 0)
                {
                    rcmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vobjRTILog.lngEndPeriod;
                }
                else
                {
                    rcmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vobjRTILog.lngEndPeriod;//Default value is 0(zero)
                }

                if (vobjRTILog.strStatus != null)
                {
                    rcmd.Parameters.Add("@strStatus", SqlDbType.NChar).Value = vobjRTILog.strStatus;
                }
                else
                {
                    // A null status is sent as an empty string, the same as in the row overload.
                    rcmd.Parameters.Add("@strStatus", SqlDbType.NChar).Value = "";
                }

                if (vobjRTILog.strErrorMessage != null)
                {
                    rcmd.Parameters.Add("@strErrorMessage", SqlDbType.NVarChar).Value = vobjRTILog.strErrorMessage;
                }
                else
                {
                    // A null error message becomes an empty string.
                    rcmd.Parameters.Add("@strErrorMessage", SqlDbType.NVarChar).Value = "";//Default value is Empty string for string datatype
                }

                if (vobjRTILog.strRTICorrelationID != null)
                {
                    rcmd.Parameters.Add("@strRTICorrelationID", SqlDbType.NVarChar).Value = vobjRTILog.strRTICorrelationID;
                }
                else
                {
                    // A null correlation ID becomes an empty string.
                    rcmd.Parameters.Add("@strRTICorrelationID", SqlDbType.NVarChar).Value = "";//Default value is Empty string for string datatype
                }

                if (vobjRTILog.lngFKLUPayFrequency != 0)
                {
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vobjRTILog.lngFKLUPayFrequency;
                }
                else
                {
                    // Pay frequency is sent as stored, including 0.
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vobjRTILog.lngFKLUPayFrequency;
                }

                if (vobjRTILog.strPKsOfCompaniesWithSameTaxRef != null)
                {
                    rcmd.Parameters.Add("@strPKsOfCompaniesWithSameTaxRef", SqlDbType.NVarChar).Value = vobjRTILog.strPKsOfCompaniesWithSameTaxRef;
                }
                else
                {
                    // A null company key list is sent as an empty string.
                    rcmd.Parameters.Add("@strPKsOfCompaniesWithSameTaxRef", SqlDbType.NVarChar).Value = "";
                }

                // Every double figure, whether FPSYTD, FPSTP or EPS, is sent as stored in either
                // branch, so 0 goes out as 0 exactly as the row overload's null fallback does.
                if (vobjRTILog.dblFPSYTDTax != 0)
                {
                    rcmd.Parameters.Add("@dblFPSYTDTax", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDTax;
                }
                else
                {
                    // Example: dblFPSYTDTax = 0 takes this branch and sends 0 as a Float
                    // parameter.
                    rcmd.Parameters.Add("@dblFPSYTDTax", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDTax;
                }

                if (vobjRTILog.dblFPSYTDStudentLoan != 0)
                {
                    rcmd.Parameters.Add("@dblFPSYTDStudentLoan", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDStudentLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDStudentLoan", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDStudentLoan;
                }

                if (vobjRTILog.dblFPSYTDErNI != 0)
                {
                    rcmd.Parameters.Add("@dblFPSYTDErNI", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDErNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDErNI", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDErNI;
                }

                if (vobjRTILog.dblFPSYTDEeNI != 0)
                {
                    rcmd.Parameters.Add("@dblFPSYTDEeNI", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDEeNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDEeNI", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDEeNI;
                }

                if (vobjRTILog.dblFPSYTDLiability != 0)
                {
                    rcmd.Parameters.Add("@dblFPSYTDLiability", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDLiability;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSYTDLiability", SqlDbType.Float).Value = vobjRTILog.dblFPSYTDLiability;
                }

                if (vobjRTILog.dblFPSTPTax != 0)
                {
                    rcmd.Parameters.Add("@dblFPSTPTax", SqlDbType.Float).Value = vobjRTILog.dblFPSTPTax;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPTax", SqlDbType.Float).Value = vobjRTILog.dblFPSTPTax;
                }

                if (vobjRTILog.dblFPSTPStudentLoan != 0)
                {
                    rcmd.Parameters.Add("@dblFPSTPStudentLoan", SqlDbType.Float).Value = vobjRTILog.dblFPSTPStudentLoan;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPStudentLoan", SqlDbType.Float).Value = vobjRTILog.dblFPSTPStudentLoan;
                }

                if (vobjRTILog.dblFPSTPErNI != 0)
                {
                    rcmd.Parameters.Add("@dblFPSTPErNI", SqlDbType.Float).Value = vobjRTILog.dblFPSTPErNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPErNI", SqlDbType.Float).Value = vobjRTILog.dblFPSTPErNI;
                }

                if (vobjRTILog.dblFPSTPEeNI != 0)
                {
                    rcmd.Parameters.Add("@dblFPSTPEeNI", SqlDbType.Float).Value = vobjRTILog.dblFPSTPEeNI;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPEeNI", SqlDbType.Float).Value = vobjRTILog.dblFPSTPEeNI;
                }

                if (vobjRTILog.dblFPSTPLiability != 0)
                {
                    rcmd.Parameters.Add("@dblFPSTPLiability", SqlDbType.Float).Value = vobjRTILog.dblFPSTPLiability;
                }
                else
                {
                    rcmd.Parameters.Add("@dblFPSTPLiability", SqlDbType.Float).Value = vobjRTILog.dblFPSTPLiability;
                }

                if (vobjRTILog.dblEPSCISDedn != 0)
                {
                    rcmd.Parameters.Add("@dblEPSCISDedn", SqlDbType.Float).Value = vobjRTILog.dblEPSCISDedn;
                }
                else
                {
                    // The four EPS amounts follow the same pass-through as the FPS amounts.
                    rcmd.Parameters.Add("@dblEPSCISDedn", SqlDbType.Float).Value = vobjRTILog.dblEPSCISDedn;
                }

                if (vobjRTILog.dblEPSNICHol != 0)
                {
                    rcmd.Parameters.Add("@dblEPSNICHol", SqlDbType.Float).Value = vobjRTILog.dblEPSNICHol;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSNICHol", SqlDbType.Float).Value = vobjRTILog.dblEPSNICHol;
                }

                if (vobjRTILog.dblEPSTotalRecovery != 0)
                {
                    rcmd.Parameters.Add("@dblEPSTotalRecovery", SqlDbType.Float).Value = vobjRTILog.dblEPSTotalRecovery;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSTotalRecovery", SqlDbType.Float).Value = vobjRTILog.dblEPSTotalRecovery;
                }

                if (vobjRTILog.dblEPSTotalCompensation != 0)
                {
                    rcmd.Parameters.Add("@dblEPSTotalCompensation", SqlDbType.Float).Value = vobjRTILog.dblEPSTotalCompensation;
                }
                else
                {
                    rcmd.Parameters.Add("@dblEPSTotalCompensation", SqlDbType.Float).Value = vobjRTILog.dblEPSTotalCompensation;
                }

                if (vobjRTILog.dtmInactivityFromDate != null)
                {
                    rcmd.Parameters.Add("@dtmInactivityFromDate", SqlDbType.DateTime).Value = vobjRTILog.dtmInactivityFromDate;
                }
                else
                {
                    // The inactivity dates pass through from the object in either branch; whatever
                    // the field holds is what the command gets.
                    rcmd.Parameters.Add("@dtmInactivityFromDate", SqlDbType.DateTime).Value = vobjRTILog.dtmInactivityFromDate;
                }

                if (vobjRTILog.dtmInactivityToDate != null)
                {
                    rcmd.Parameters.Add("@dtmInactivityToDate", SqlDbType.DateTime).Value = vobjRTILog.dtmInactivityToDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmInactivityToDate", SqlDbType.DateTime).Value = vobjRTILog.dtmInactivityToDate;
                }

                // The test against false picks a branch, but both branches send the field's own
                // value, true or false.
                if (vobjRTILog.blnDeclarationsSubmitted != false)
                {
                    rcmd.Parameters.Add("@blnDeclarationsSubmitted", SqlDbType.Bit).Value = vobjRTILog.blnDeclarationsSubmitted;
                }
                else
                {
                    rcmd.Parameters.Add("@blnDeclarationsSubmitted", SqlDbType.Bit).Value = vobjRTILog.blnDeclarationsSubmitted;
                }

                // The previous-year link is sent as stored, with 0 when the object has none.
                if (vobjRTILog.lngFKRTILogPreviousYear != 0)
                {
                    rcmd.Parameters.Add("@lngFKRTILogPreviousYear", SqlDbType.Int).Value = vobjRTILog.lngFKRTILogPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKRTILogPreviousYear", SqlDbType.Int).Value = vobjRTILog.lngFKRTILogPreviousYear;
                }
            }
            catch (SqlException sqx)
            {
                // Same handling as the row overload: this assignment is followed by a rethrow, so
                // it does not reach the caller.
                blnRetValue = false;
                throw sqx;
            }
            catch (Exception ex)
            {
                blnRetValue = false;
                // The exception goes back to the caller, and parameters added before it stay on
                // the command.
                throw ex;
            }
            // Reached only when every parameter was added, so the value returned is true.
            return blnRetValue;
        }
    }
}
