/*
 * Fills the parameter collection of a SqlCommand with one named, typed parameter per temp-employee
 * column. The values come either from a row of the typed dataset table
 * dstTempEmployee.tblTempEmployee or from a TempEmployee object. Both overloads add the same 75
 * names with the same SqlDbType in the same order, so one command text can be run with either
 * source. A caller builds the command and its text, calls SetParameter once, then executes it; a
 * 76th parameter, @lngPK, is added only for an Update. The row overload replaces every null column
 * with a fixed default, while the object overload does so only for string members and passes
 * numbers and dates through unchanged.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;


namespace IXVENOR
{        
    /// <summary>
    /// Holds no fields or state, so one instance can fill any number of commands; all the work
    /// happens inside the two SetParameter overloads, which only append to the command they are
    /// given.
    /// </summary>
    internal class clsDALTempEmployeeParameter
    {      
        /// <summary>
        /// Row-based overload: reads each column of the typed row, checking it for DBNull by name
        /// first, and adds a matching parameter to rcmd.Parameters. A null string column becomes an
        /// empty string, a null Int column becomes 0, a null Float column becomes 0d, and a null
        /// DateTime column becomes clsDefaultColumnValues.dtm_DEFAULT_VALUE. As a result no
        /// parameter added here carries DBNull. rcmd is changed in place and is never reassigned,
        /// so the caller's command holds the new parameters when the call returns.
        /// </summary>
        public Boolean SetParameter(ref SqlCommand rcmd, dstTempEmployee.tblTempEmployeeRow vdrTempEmployee, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts true and is set to false only inside the catch blocks, which rethrow straight
            // away, so every normal return gives true and a failure reaches the caller as an
            // exception rather than as false.
            System.Boolean lblnReturn = true;
            // Any exception raised while reading the row or adding a parameter leaves rcmd with
            // only the parameters added before the failing step; the caller should not execute
            // such a half-filled command.
            try
            {
                // Only an Update gets @lngPK. For any other value of venmSQLOperation the command
                // has no such parameter, so command text used for those operations must not refer
                // to @lngPK or SQL Server will report an undeclared or missing variable at
                // execution.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Unlike every other column, the key is read without an IsNull check, so for
                    // an Update the row must already hold lngPKTempEmployee. On a typed row a null
                    // key makes the accessor throw instead of sending a default.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrTempEmployee.lngPKTempEmployee;
                }
                // The IsNull check by column name must come before the typed property is read,
                // because a strongly typed DataRow accessor throws a StrongTypingException when
                // the column holds DBNull. The string passed to IsNull must match the table's
                // column name exactly. DataRow.IsNull throws an ArgumentException for an unknown
                // name, so a renamed column fails here at run time rather than at compile time.
                if (vdrTempEmployee.IsNull("strStaffNo"))
                {
                    // DBNull is sent as an empty string, so the database stores '' for a missing
                    // staff number and cannot tell it apart from a staff number that was entered
                    // as blank.
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    // A non-null value is passed as it stands, with no trimming or length check.
                    // NVarChar carries Unicode text, and because no size is set, SqlClient takes
                    // the length from the value itself.
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strStaffNo;
                }
                // Every string column from here on repeats the same pattern. Example: a row whose
                // strClientNumber is DBNull sends @strClientNumber = '', and a row holding a
                // client number sends that text unchanged.
                if (vdrTempEmployee.IsNull("strClientNumber"))
                {
                    rcmd.Parameters.Add("@strClientNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strClientNumber", SqlDbType.NVarChar).Value = vdrTempEmployee.strClientNumber;
                }
                if (vdrTempEmployee.IsNull("strTitle"))
                {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = vdrTempEmployee.strTitle;
                }
                // Worked case for the name columns: a row with strSurname null and strForenames
                // set sends @strSurname = '' and @strForenames with its text, so both parameters
                // always exist and the command text never has to deal with a missing one.
                if (vdrTempEmployee.IsNull("strSurname"))
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vdrTempEmployee.strSurname;
                }
                if (vdrTempEmployee.IsNull("strForenames"))
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vdrTempEmployee.strForenames;
                }
                // strGender is sent as SqlDbType.Char, not NVarChar. With no size set, the length
                // is inferred from the value, so the empty-string default goes through as a
                // zero-length Char value rather than as a null.
                if (vdrTempEmployee.IsNull("strGender"))
                {
                    rcmd.Parameters.Add("@strGender", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strGender", SqlDbType.Char).Value = vdrTempEmployee.strGender;
                }
                if (vdrTempEmployee.IsNull("strPassportNo"))
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strPassportNo;
                }
                // The four address lines are handled independently. A row holding only strAddress1
                // and strAddress3 sends those two values and '' for @strAddress2 and @strAddress4;
                // nothing is shifted up to close the gaps.
                if (vdrTempEmployee.IsNull("strAddress1"))
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vdrTempEmployee.strAddress1;
                }
                if (vdrTempEmployee.IsNull("strAddress2"))
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vdrTempEmployee.strAddress2;
                }
                if (vdrTempEmployee.IsNull("strAddress3"))
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vdrTempEmployee.strAddress3;
                }
                if (vdrTempEmployee.IsNull("strAddress4"))
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vdrTempEmployee.strAddress4;
                }
                if (vdrTempEmployee.IsNull("strPostcode"))
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vdrTempEmployee.strPostcode;
                }
                if (vdrTempEmployee.IsNull("strForeignCountry"))
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = vdrTempEmployee.strForeignCountry;
                }
                if (vdrTempEmployee.IsNull("strEmailAddress"))
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vdrTempEmployee.strEmailAddress;
                }
                if (vdrTempEmployee.IsNull("strPhoneNumber"))
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vdrTempEmployee.strPhoneNumber;
                }
                // First Int column. A null lngMaritalStatus is sent as the int 0. A stored status
                // of 0 and a missing status therefore reach the database as the same value.
                if (vdrTempEmployee.IsNull("lngMaritalStatus"))
                {
                    // The literal 0 is an int, which matches SqlDbType.Int, so no conversion is
                    // needed when the parameter is sent.
                    rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = vdrTempEmployee.lngMaritalStatus;
                }
                // First DateTime column. A null date of birth becomes
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE rather than DBNull. Every null date
                // column below is given that same shared value, so changing the constant changes
                // what is stored for all of them at once.
                if (vdrTempEmployee.IsNull("dtmDOB"))
                {
                    rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = vdrTempEmployee.dtmDOB;
                }
                // The join date, leave date, director date, pay date, P45 date left and date
                // processed all use the same null-to-default rule. Any query that separates real
                // dates from missing ones has to compare against dtm_DEFAULT_VALUE rather than
                // test for NULL.
                if (vdrTempEmployee.IsNull("dtmJoinDate"))
                {
                    rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = vdrTempEmployee.dtmJoinDate;
                }
                if (vdrTempEmployee.IsNull("dtmLeaveDate"))
                {
                    rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = vdrTempEmployee.dtmLeaveDate;
                }
                // strDirector is a Char parameter like the other flag-style columns. Null becomes
                // '', so a command text that checks for a particular flag value will find neither
                // value set for such a row.
                if (vdrTempEmployee.IsNull("strDirector"))
                {
                    rcmd.Parameters.Add("@strDirector", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDirector", SqlDbType.Char).Value = vdrTempEmployee.strDirector;
                }
                // A director date is sent whether or not strDirector is set. The two columns are
                // not checked against each other; each is handled on its own.
                if (vdrTempEmployee.IsNull("dtmDirectorDate"))
                {
                    rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = vdrTempEmployee.dtmDirectorDate;
                }
                // strCurrentTaxCode is NVarChar while strCumulativeTaxBasis below is Char. The
                // SqlDbType must match the declared type of the target column or parameter, so
                // keep each one unchanged when editing.
                if (vdrTempEmployee.IsNull("strCurrentTaxCode"))
                {
                    rcmd.Parameters.Add("@strCurrentTaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCurrentTaxCode", SqlDbType.NVarChar).Value = vdrTempEmployee.strCurrentTaxCode;
                }
                if (vdrTempEmployee.IsNull("strCumulativeTaxBasis"))
                {
                    rcmd.Parameters.Add("@strCumulativeTaxBasis", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCumulativeTaxBasis", SqlDbType.Char).Value = vdrTempEmployee.strCumulativeTaxBasis;
                }
                // strNINumber and strNICode are both NVarChar and are checked separately. A row
                // with a number but no code sends the number and ''.
                if (vdrTempEmployee.IsNull("strNINumber"))
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vdrTempEmployee.strNINumber;
                }
                if (vdrTempEmployee.IsNull("strNICode"))
                {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = vdrTempEmployee.strNICode;
                }
                // First Float column. SqlDbType.Float maps to a .NET double, which is why the null
                // default is written as 0d rather than 0.
                if (vdrTempEmployee.IsNull("dblPayRate"))
                {
                    // 0d boxes a double, matching the Float parameter. Example: a row with
                    // dblPayRate null sends 0.0, and a row with 12.5 sends 12.5.
                    rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = vdrTempEmployee.dblPayRate;
                }
                // strSalaried is a Char flag and dblSalary is its Float amount. Both are sent
                // whatever they hold, so a row can carry a salary with no salaried flag, or the
                // reverse.
                if (vdrTempEmployee.IsNull("strSalaried"))
                {
                    rcmd.Parameters.Add("@strSalaried", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSalaried", SqlDbType.Char).Value = vdrTempEmployee.strSalaried;
                }
                if (vdrTempEmployee.IsNull("dblSalary"))
                {
                    rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = vdrTempEmployee.dblSalary;
                }
                // A null pay date is sent as dtm_DEFAULT_VALUE, in the same way as the other dates
                // above.
                if (vdrTempEmployee.IsNull("dtmPayDate"))
                {
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vdrTempEmployee.dtmPayDate;
                }
                // dblStdHours defaults to 0.0 when null, as do the holiday figures that follow
                // (dblHolsAllowance, dblHolsTaken, dblHolidayCredits, dblHolidayGPPer). Each is
                // checked by its own column name.
                if (vdrTempEmployee.IsNull("dblStdHours"))
                {
                    rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = vdrTempEmployee.dblStdHours;
                }
                // strHolidayHours is a Char column, unlike the Float holiday columns around it, so
                // its null default is '' rather than 0d.
                if (vdrTempEmployee.IsNull("strHolidayHours"))
                {
                    rcmd.Parameters.Add("@strHolidayHours", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strHolidayHours", SqlDbType.Char).Value = vdrTempEmployee.strHolidayHours;
                }
                if (vdrTempEmployee.IsNull("dblHolsAllowance"))
                {
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vdrTempEmployee.dblHolsAllowance;
                }
                if (vdrTempEmployee.IsNull("dblHolsTaken"))
                {
                    rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = vdrTempEmployee.dblHolsTaken;
                }
                if (vdrTempEmployee.IsNull("dblHolidayCredits"))
                {
                    rcmd.Parameters.Add("@dblHolidayCredits", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayCredits", SqlDbType.Float).Value = vdrTempEmployee.dblHolidayCredits;
                }
                if (vdrTempEmployee.IsNull("dblHolidayGPPer"))
                {
                    rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = vdrTempEmployee.dblHolidayGPPer;
                }
                // strIRPRNumber and the bank and building-society columns after it all follow the
                // NVarChar rule, with null becoming ''. A row with no bank details therefore sends
                // six empty strings, not six nulls.
                if (vdrTempEmployee.IsNull("strIRPRNumber"))
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = vdrTempEmployee.strIRPRNumber;
                }
                if (vdrTempEmployee.IsNull("strBankName"))
                {
                    rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = vdrTempEmployee.strBankName;
                }
                // The sort code is sent as text exactly as the row holds it; no formatting, dashes
                // or length are checked or changed here.
                if (vdrTempEmployee.IsNull("strBankSortCode"))
                {
                    rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = vdrTempEmployee.strBankSortCode;
                }
                if (vdrTempEmployee.IsNull("strBankBranch"))
                {
                    rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = vdrTempEmployee.strBankBranch;
                }
                if (vdrTempEmployee.IsNull("strBankAccountNo"))
                {
                    rcmd.Parameters.Add("@strBankAccountNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankAccountNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strBankAccountNo;
                }
                if (vdrTempEmployee.IsNull("strBankAccountName"))
                {
                    rcmd.Parameters.Add("@strBankAccountName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankAccountName", SqlDbType.NVarChar).Value = vdrTempEmployee.strBankAccountName;
                }
                if (vdrTempEmployee.IsNull("strBuildingSocietyRollNo"))
                {
                    rcmd.Parameters.Add("@strBuildingSocietyRollNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBuildingSocietyRollNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strBuildingSocietyRollNo;
                }
                // The department, division and location are passed by name, not by key. Whatever
                // text the row holds, or '' if it holds none, is what the command receives.
                if (vdrTempEmployee.IsNull("strDepartmentName"))
                {
                    rcmd.Parameters.Add("@strDepartmentName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDepartmentName", SqlDbType.NVarChar).Value = vdrTempEmployee.strDepartmentName;
                }
                if (vdrTempEmployee.IsNull("strDivisionName"))
                {
                    rcmd.Parameters.Add("@strDivisionName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionName", SqlDbType.NVarChar).Value = vdrTempEmployee.strDivisionName;
                }
                if (vdrTempEmployee.IsNull("strLocationName"))
                {
                    rcmd.Parameters.Add("@strLocationName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLocationName", SqlDbType.NVarChar).Value = vdrTempEmployee.strLocationName;
                }
                // strPayrollStatus, strPayFrequency, strUserDefinedFlag1, strIrregularPayment and
                // strNormalHoursWorked are Char parameters. lngPayMethod, which sits between them,
                // is an Int, so keep the types in step with the column types when reordering.
                if (vdrTempEmployee.IsNull("strPayrollStatus"))
                {
                    rcmd.Parameters.Add("@strPayrollStatus", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayrollStatus", SqlDbType.Char).Value = vdrTempEmployee.strPayrollStatus;
                }
                // A null lngPayMethod is sent as 0, which cannot be told apart from a pay method
                // stored as 0.
                if (vdrTempEmployee.IsNull("lngPayMethod"))
                {
                    rcmd.Parameters.Add("@lngPayMethod", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngPayMethod", SqlDbType.Int).Value = vdrTempEmployee.lngPayMethod;
                }
                if (vdrTempEmployee.IsNull("strPayFrequency"))
                {
                    rcmd.Parameters.Add("@strPayFrequency", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayFrequency", SqlDbType.Char).Value = vdrTempEmployee.strPayFrequency;
                }
                if (vdrTempEmployee.IsNull("strUserDefinedFlag1"))
                {
                    rcmd.Parameters.Add("@strUserDefinedFlag1", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedFlag1", SqlDbType.Char).Value = vdrTempEmployee.strUserDefinedFlag1;
                }
                if (vdrTempEmployee.IsNull("strIrregularPayment"))
                {
                    rcmd.Parameters.Add("@strIrregularPayment", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIrregularPayment", SqlDbType.Char).Value = vdrTempEmployee.strIrregularPayment;
                }
                if (vdrTempEmployee.IsNull("strNormalHoursWorked"))
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.Char).Value = vdrTempEmployee.strNormalHoursWorked;
                }
                // The P45 columns start here. The two amounts are Float with a 0d default, the tax
                // district is Int with a 0 default, and the text fields are NVarChar or Char with
                // a '' default.
                if (vdrTempEmployee.IsNull("dblP45GP"))
                {
                    rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = vdrTempEmployee.dblP45GP;
                }
                if (vdrTempEmployee.IsNull("dblP45Tax"))
                {
                    rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = vdrTempEmployee.dblP45Tax;
                }
                // lngP45TaxDistrict is read as an int. A null district becomes 0, so no separate
                // flag shows that the P45 district was missing.
                if (vdrTempEmployee.IsNull("lngP45TaxDistrict"))
                {
                    rcmd.Parameters.Add("@lngP45TaxDistrict", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngP45TaxDistrict", SqlDbType.Int).Value = vdrTempEmployee.lngP45TaxDistrict;
                }
                if (vdrTempEmployee.IsNull("strP45TaxRef"))
                {
                    rcmd.Parameters.Add("@strP45TaxRef", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45TaxRef", SqlDbType.NVarChar).Value = vdrTempEmployee.strP45TaxRef;
                }
                // dtmP45DateLeft is handled like every other date: null becomes dtm_DEFAULT_VALUE.
                if (vdrTempEmployee.IsNull("dtmP45DateLeft"))
                {
                    rcmd.Parameters.Add("@dtmP45DateLeft", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmP45DateLeft", SqlDbType.DateTime).Value = vdrTempEmployee.dtmP45DateLeft;
                }
                if (vdrTempEmployee.IsNull("strP45TaxCode"))
                {
                    rcmd.Parameters.Add("@strP45TaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45TaxCode", SqlDbType.NVarChar).Value = vdrTempEmployee.strP45TaxCode;
                }
                // strP45EmpCumTaxBasis, strP45EmpSloan, strP45Weekly and strP45NoPayUntilApril are
                // all Char flags with the same '' default; each is read independently of the
                // others.
                if (vdrTempEmployee.IsNull("strP45EmpCumTaxBasis"))
                {
                    rcmd.Parameters.Add("@strP45EmpCumTaxBasis", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45EmpCumTaxBasis", SqlDbType.Char).Value = vdrTempEmployee.strP45EmpCumTaxBasis;
                }
                if (vdrTempEmployee.IsNull("strP45EmpSloan"))
                {
                    rcmd.Parameters.Add("@strP45EmpSloan", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45EmpSloan", SqlDbType.Char).Value = vdrTempEmployee.strP45EmpSloan;
                }
                if (vdrTempEmployee.IsNull("strP45Weekly"))
                {
                    rcmd.Parameters.Add("@strP45Weekly", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45Weekly", SqlDbType.Char).Value = vdrTempEmployee.strP45Weekly;
                }
                if (vdrTempEmployee.IsNull("strP45NoPayUntilApril"))
                {
                    rcmd.Parameters.Add("@strP45NoPayUntilApril", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45NoPayUntilApril", SqlDbType.Char).Value = vdrTempEmployee.strP45NoPayUntilApril;
                }
                // The column and parameter name lngP45LatsPayPeriod is used exactly as spelled.
                // The IsNull string, the typed property and the parameter name must all keep this
                // spelling, or the lookup or the command binding fails.
                if (vdrTempEmployee.IsNull("lngP45LatsPayPeriod"))
                {
                    rcmd.Parameters.Add("@lngP45LatsPayPeriod", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngP45LatsPayPeriod", SqlDbType.Int).Value = vdrTempEmployee.lngP45LatsPayPeriod;
                }
                if (vdrTempEmployee.IsNull("strP46Option"))
                {
                    rcmd.Parameters.Add("@strP46Option", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP46Option", SqlDbType.Char).Value = vdrTempEmployee.strP46Option;
                }
                // strSubContractor is a Char flag. The subcontractor columns that follow are sent
                // whether this flag is set or not.
                if (vdrTempEmployee.IsNull("strSubContractor"))
                {
                    rcmd.Parameters.Add("@strSubContractor", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubContractor", SqlDbType.Char).Value = vdrTempEmployee.strSubContractor;
                }
                if (vdrTempEmployee.IsNull("lngBusinessType"))
                {
                    rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = vdrTempEmployee.lngBusinessType;
                }
                // dblSubContractorUTR is sent as a Float (double), not as text. A null value
                // becomes 0.0, so a missing reference and a reference of zero look the same in the
                // database.
                if (vdrTempEmployee.IsNull("dblSubContractorUTR"))
                {
                    rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = vdrTempEmployee.dblSubContractorUTR;
                }
                if (vdrTempEmployee.IsNull("strVerificationNo"))
                {
                    rcmd.Parameters.Add("@strVerificationNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVerificationNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strVerificationNo;
                }
                if (vdrTempEmployee.IsNull("strTradingName"))
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = vdrTempEmployee.strTradingName;
                }
                if (vdrTempEmployee.IsNull("strCompanyRegNo"))
                {
                    rcmd.Parameters.Add("@strCompanyRegNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyRegNo", SqlDbType.NVarChar).Value = vdrTempEmployee.strCompanyRegNo;
                }
                // The spelling dblPartenrshipUTR is used in the IsNull string, the property and
                // the parameter name alike, and it must stay identical in all three places and in
                // the command text. Like dblSubContractorUTR, it is a Float with a 0d default.
                if (vdrTempEmployee.IsNull("dblPartenrshipUTR"))
                {
                    rcmd.Parameters.Add("@dblPartenrshipUTR", SqlDbType.Float).Value = 0d;
                }
                else
                {
                    rcmd.Parameters.Add("@dblPartenrshipUTR", SqlDbType.Float).Value = vdrTempEmployee.dblPartenrshipUTR;
                }
                if (vdrTempEmployee.IsNull("strPartnershipName"))
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = vdrTempEmployee.strPartnershipName;
                }
                // lngStatusEnum is sent as a plain int. A null status becomes 0, so code that
                // reads statuses back will see 0 for rows that had none.
                if (vdrTempEmployee.IsNull("lngStatusEnum"))
                {
                    rcmd.Parameters.Add("@lngStatusEnum", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngStatusEnum", SqlDbType.Int).Value = vdrTempEmployee.lngStatusEnum;
                }
                // A null dtmDateProcessed becomes dtm_DEFAULT_VALUE, like the other dates, so an
                // unprocessed row carries that value rather than NULL.
                if (vdrTempEmployee.IsNull("dtmDateProcessed"))
                {
                    rcmd.Parameters.Add("@dtmDateProcessed", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmDateProcessed", SqlDbType.DateTime).Value = vdrTempEmployee.dtmDateProcessed;
                }
                // strError is the only string sent as VarChar rather than NVarChar. Text in it is
                // converted to the non-Unicode type before it is sent.
                if (vdrTempEmployee.IsNull("strError"))
                {
                    rcmd.Parameters.Add("@strError", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strError", SqlDbType.VarChar).Value = vdrTempEmployee.strError;
                }
                // This is the last parameter for both overloads. A new column added after it must
                // be added to both methods with the same name and SqlDbType so that one command
                // text keeps working for either source.
                if (vdrTempEmployee.IsNull("strVATNumber"))
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = vdrTempEmployee.strVATNumber;
                }
            }
            catch (SqlException ex)
            {
                // The flag is set to false, but the rethrow on the next line leaves the method
                // before the return is reached, so callers never see this false.
                lblnReturn = false;
                // The SqlException is passed on to the caller unchanged in type. Parameters
                // already added before the failure stay on rcmd.
                throw ex;
            }
            catch (Exception ex)
            {
                // Any other exception is handled the same way as the SqlException above: it
                // propagates to the caller, and the parameters added so far are not removed.
                lblnReturn = false;
                throw ex;
            }
            // Reached only when every parameter was added, so this is always true at this point.
            return lblnReturn;
        }
        public Boolean SetParameter(ref SqlCommand rcmd, TempEmployee vobjTempEmployee, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Works as in the row overload: true on every normal return, and failures surface only
            // as exceptions.
            System.Boolean lblnReturn = true;
            try
            {
                // As in the row overload, @lngPK is added only for an Update, so insert-style
                // command text must not reference it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // lngPKTempEmployee is taken straight from the object with no check. For an
                    // Update it must already hold the key of the record to change.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjTempEmployee.lngPKTempEmployee;
                }
                // A plain reference null test replaces the DataRow.IsNull lookup used above.
                // Because the member is read by property, a misspelled name here fails at compile
                // time rather than at run time.
                if (vobjTempEmployee.strStaffNo is null)
                {
                    // Gives the same result as the row overload for a missing value: '' is sent,
                    // never DBNull.
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strStaffNo;
                }
                if (vobjTempEmployee.strClientNumber is null)
                {
                    rcmd.Parameters.Add("@strClientNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strClientNumber", SqlDbType.NVarChar).Value = vobjTempEmployee.strClientNumber;
                }
                if (vobjTempEmployee.strTitle is null)
                {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTitle", SqlDbType.NVarChar).Value = vobjTempEmployee.strTitle;
                }
                // Example: an object with strSurname = null and strForenames = "Anne" sends
                // @strSurname = '' and @strForenames = 'Anne', the same pair that an equivalent
                // typed row would produce.
                if (vobjTempEmployee.strSurname is null)
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vobjTempEmployee.strSurname;
                }
                if (vobjTempEmployee.strForenames is null)
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vobjTempEmployee.strForenames;
                }
                // strGender keeps SqlDbType.Char here, matching the row overload, so both sources
                // bind the same type to @strGender.
                if (vobjTempEmployee.strGender is null)
                {
                    rcmd.Parameters.Add("@strGender", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strGender", SqlDbType.Char).Value = vobjTempEmployee.strGender;
                }
                if (vobjTempEmployee.strPassportNo is null)
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strPassportNo;
                }
                if (vobjTempEmployee.strAddress1 is null)
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vobjTempEmployee.strAddress1;
                }
                if (vobjTempEmployee.strAddress2 is null)
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vobjTempEmployee.strAddress2;
                }
                if (vobjTempEmployee.strAddress3 is null)
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vobjTempEmployee.strAddress3;
                }
                if (vobjTempEmployee.strAddress4 is null)
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vobjTempEmployee.strAddress4;
                }
                if (vobjTempEmployee.strPostcode is null)
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vobjTempEmployee.strPostcode;
                }
                if (vobjTempEmployee.strForeignCountry is null)
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = vobjTempEmployee.strForeignCountry;
                }
                if (vobjTempEmployee.strEmailAddress is null)
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vobjTempEmployee.strEmailAddress;
                }
                if (vobjTempEmployee.strPhoneNumber is null)
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vobjTempEmployee.strPhoneNumber;
                }
                // From here on, numeric members are assigned without a null test. Whatever the
                // object holds is sent, including 0 for a member that was never set.
                rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = vobjTempEmployee.lngMaritalStatus;
                // The three dates are assigned as they stand. Unlike in the row overload,
                // dtm_DEFAULT_VALUE is never substituted here, so the object must already hold a
                // date the target column accepts.
                rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = vobjTempEmployee.dtmDOB;
                rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = vobjTempEmployee.dtmJoinDate;
                rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = vobjTempEmployee.dtmLeaveDate;
                if (vobjTempEmployee.strDirector is null)
                {
                    rcmd.Parameters.Add("@strDirector", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDirector", SqlDbType.Char).Value = vobjTempEmployee.strDirector;
                }
                // dtmDirectorDate goes straight through, whether or not strDirector was set just
                // above.
                rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = vobjTempEmployee.dtmDirectorDate;
                if (vobjTempEmployee.strCurrentTaxCode is null)
                {
                    rcmd.Parameters.Add("@strCurrentTaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCurrentTaxCode", SqlDbType.NVarChar).Value = vobjTempEmployee.strCurrentTaxCode;
                }
                if (vobjTempEmployee.strCumulativeTaxBasis is null)
                {
                    rcmd.Parameters.Add("@strCumulativeTaxBasis", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCumulativeTaxBasis", SqlDbType.Char).Value = vobjTempEmployee.strCumulativeTaxBasis;
                }
                if (vobjTempEmployee.strNINumber is null)
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vobjTempEmployee.strNINumber;
                }
                if (vobjTempEmployee.strNICode is null)
                {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNICode", SqlDbType.NVarChar).Value = vobjTempEmployee.strNICode;
                }
                // dblPayRate is sent as the object holds it. For an object that leaves it unset,
                // this usually gives the same 0.0 the row overload would send for a null.
                rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = vobjTempEmployee.dblPayRate;
                if (vobjTempEmployee.strSalaried is null)
                {
                    rcmd.Parameters.Add("@strSalaried", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSalaried", SqlDbType.Char).Value = vobjTempEmployee.strSalaried;
                }
                // dblSalary, dtmPayDate and dblStdHours are three consecutive members that all go
                // straight through, with no default substitution.
                rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = vobjTempEmployee.dblSalary;
                rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vobjTempEmployee.dtmPayDate;
                rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = vobjTempEmployee.dblStdHours;
                if (vobjTempEmployee.strHolidayHours is null)
                {
                    rcmd.Parameters.Add("@strHolidayHours", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strHolidayHours", SqlDbType.Char).Value = vobjTempEmployee.strHolidayHours;
                }
                // The four holiday figures are sent unchanged. Only strHolidayHours, just above,
                // receives the '' treatment.
                rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vobjTempEmployee.dblHolsAllowance;
                rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = vobjTempEmployee.dblHolsTaken;
                rcmd.Parameters.Add("@dblHolidayCredits", SqlDbType.Float).Value = vobjTempEmployee.dblHolidayCredits;
                rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = vobjTempEmployee.dblHolidayGPPer;
                if (vobjTempEmployee.strIRPRNumber is null)
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = vobjTempEmployee.strIRPRNumber;
                }
                if (vobjTempEmployee.strBankName is null)
                {
                    rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankName", SqlDbType.NVarChar).Value = vobjTempEmployee.strBankName;
                }
                if (vobjTempEmployee.strBankSortCode is null)
                {
                    rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankSortCode", SqlDbType.NVarChar).Value = vobjTempEmployee.strBankSortCode;
                }
                if (vobjTempEmployee.strBankBranch is null)
                {
                    rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankBranch", SqlDbType.NVarChar).Value = vobjTempEmployee.strBankBranch;
                }
                if (vobjTempEmployee.strBankAccountNo is null)
                {
                    rcmd.Parameters.Add("@strBankAccountNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankAccountNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strBankAccountNo;
                }
                if (vobjTempEmployee.strBankAccountName is null)
                {
                    rcmd.Parameters.Add("@strBankAccountName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBankAccountName", SqlDbType.NVarChar).Value = vobjTempEmployee.strBankAccountName;
                }
                if (vobjTempEmployee.strBuildingSocietyRollNo is null)
                {
                    rcmd.Parameters.Add("@strBuildingSocietyRollNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBuildingSocietyRollNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strBuildingSocietyRollNo;
                }
                if (vobjTempEmployee.strDepartmentName is null)
                {
                    rcmd.Parameters.Add("@strDepartmentName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDepartmentName", SqlDbType.NVarChar).Value = vobjTempEmployee.strDepartmentName;
                }
                if (vobjTempEmployee.strDivisionName is null)
                {
                    rcmd.Parameters.Add("@strDivisionName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDivisionName", SqlDbType.NVarChar).Value = vobjTempEmployee.strDivisionName;
                }
                if (vobjTempEmployee.strLocationName is null)
                {
                    rcmd.Parameters.Add("@strLocationName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLocationName", SqlDbType.NVarChar).Value = vobjTempEmployee.strLocationName;
                }
                if (vobjTempEmployee.strPayrollStatus is null)
                {
                    rcmd.Parameters.Add("@strPayrollStatus", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayrollStatus", SqlDbType.Char).Value = vobjTempEmployee.strPayrollStatus;
                }
                // lngPayMethod is assigned as an int with no null test, sitting among Char flags
                // that do get one.
                rcmd.Parameters.Add("@lngPayMethod", SqlDbType.Int).Value = vobjTempEmployee.lngPayMethod;
                if (vobjTempEmployee.strPayFrequency is null)
                {
                    rcmd.Parameters.Add("@strPayFrequency", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPayFrequency", SqlDbType.Char).Value = vobjTempEmployee.strPayFrequency;
                }
                if (vobjTempEmployee.strUserDefinedFlag1 is null)
                {
                    rcmd.Parameters.Add("@strUserDefinedFlag1", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strUserDefinedFlag1", SqlDbType.Char).Value = vobjTempEmployee.strUserDefinedFlag1;
                }
                if (vobjTempEmployee.strIrregularPayment is null)
                {
                    rcmd.Parameters.Add("@strIrregularPayment", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIrregularPayment", SqlDbType.Char).Value = vobjTempEmployee.strIrregularPayment;
                }
                if (vobjTempEmployee.strNormalHoursWorked is null)
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.Char).Value = vobjTempEmployee.strNormalHoursWorked;
                }
                // The P45 amounts and tax district are sent as they stand. The P45 string members
                // around them still get the '' default.
                rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = vobjTempEmployee.dblP45GP;
                rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = vobjTempEmployee.dblP45Tax;
                rcmd.Parameters.Add("@lngP45TaxDistrict", SqlDbType.Int).Value = vobjTempEmployee.lngP45TaxDistrict;
                if (vobjTempEmployee.strP45TaxRef is null)
                {
                    rcmd.Parameters.Add("@strP45TaxRef", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45TaxRef", SqlDbType.NVarChar).Value = vobjTempEmployee.strP45TaxRef;
                }
                // dtmP45DateLeft is taken straight from the object. Here, no default value stands
                // in for a missing date.
                rcmd.Parameters.Add("@dtmP45DateLeft", SqlDbType.DateTime).Value = vobjTempEmployee.dtmP45DateLeft;
                if (vobjTempEmployee.strP45TaxCode is null)
                {
                    rcmd.Parameters.Add("@strP45TaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45TaxCode", SqlDbType.NVarChar).Value = vobjTempEmployee.strP45TaxCode;
                }
                if (vobjTempEmployee.strP45EmpCumTaxBasis is null)
                {
                    rcmd.Parameters.Add("@strP45EmpCumTaxBasis", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45EmpCumTaxBasis", SqlDbType.Char).Value = vobjTempEmployee.strP45EmpCumTaxBasis;
                }
                if (vobjTempEmployee.strP45EmpSloan is null)
                {
                    rcmd.Parameters.Add("@strP45EmpSloan", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45EmpSloan", SqlDbType.Char).Value = vobjTempEmployee.strP45EmpSloan;
                }
                if (vobjTempEmployee.strP45Weekly is null)
                {
                    rcmd.Parameters.Add("@strP45Weekly", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45Weekly", SqlDbType.Char).Value = vobjTempEmployee.strP45Weekly;
                }
                if (vobjTempEmployee.strP45NoPayUntilApril is null)
                {
                    rcmd.Parameters.Add("@strP45NoPayUntilApril", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP45NoPayUntilApril", SqlDbType.Char).Value = vobjTempEmployee.strP45NoPayUntilApril;
                }
                // lngP45LatsPayPeriod keeps the same spelling as the column, the row overload and
                // the parameter name.
                rcmd.Parameters.Add("@lngP45LatsPayPeriod", SqlDbType.Int).Value = vobjTempEmployee.lngP45LatsPayPeriod;
                if (vobjTempEmployee.strP46Option is null)
                {
                    rcmd.Parameters.Add("@strP46Option", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP46Option", SqlDbType.Char).Value = vobjTempEmployee.strP46Option;
                }
                if (vobjTempEmployee.strSubContractor is null)
                {
                    rcmd.Parameters.Add("@strSubContractor", SqlDbType.Char).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubContractor", SqlDbType.Char).Value = vobjTempEmployee.strSubContractor;
                }
                // lngBusinessType and dblSubContractorUTR are assigned directly, unlike the Char
                // subcontractor flag just above them.
                rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = vobjTempEmployee.lngBusinessType;
                rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = vobjTempEmployee.dblSubContractorUTR;
                if (vobjTempEmployee.strVerificationNo is null)
                {
                    rcmd.Parameters.Add("@strVerificationNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVerificationNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strVerificationNo;
                }
                if (vobjTempEmployee.strTradingName is null)
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = vobjTempEmployee.strTradingName;
                }
                if (vobjTempEmployee.strCompanyRegNo is null)
                {
                    rcmd.Parameters.Add("@strCompanyRegNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyRegNo", SqlDbType.NVarChar).Value = vobjTempEmployee.strCompanyRegNo;
                }
                // dblPartenrshipUTR is sent as the object holds it. The parameter name must match
                // the row overload and the command text exactly.
                rcmd.Parameters.Add("@dblPartenrshipUTR", SqlDbType.Float).Value = vobjTempEmployee.dblPartenrshipUTR;
                if (vobjTempEmployee.strPartnershipName is null)
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = vobjTempEmployee.strPartnershipName;
                }
                // The status and processed date go straight through. The processed date is not
                // replaced with dtm_DEFAULT_VALUE, so an object that never sets it sends whatever
                // value it holds.
                rcmd.Parameters.Add("@lngStatusEnum", SqlDbType.Int).Value = vobjTempEmployee.lngStatusEnum;
                rcmd.Parameters.Add("@dtmDateProcessed", SqlDbType.DateTime).Value = vobjTempEmployee.dtmDateProcessed;
                // strError stays VarChar here too, so both overloads send the same type for
                // @strError.
                if (vobjTempEmployee.strError is null)
                {
                    rcmd.Parameters.Add("@strError", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strError", SqlDbType.VarChar).Value = vobjTempEmployee.strError;
                }
                // This is the last parameter, matching the row overload's list one for one. Keep
                // both lists in the same order and with the same types when editing either.
                if (vobjTempEmployee.strVATNumber is null)
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = vobjTempEmployee.strVATNumber;
                }
            }
            catch (SqlException ex)
            {
                // As in the row overload, the flag is cleared just before a rethrow, so the value
                // is never returned.
                lblnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                lblnReturn = false;
                throw ex;
            }
            // Reached only after all parameters have been added; the value is true here.
            return lblnReturn;
        }
    }
}
