/*
 * Fills the parameter collection of a SqlCommand with one named, typed parameter per Employee
 * column, taking the values either from a typed dataset row or from a Lists.Table.Employee object.
 * Both overloads add the same names, with the same SqlDbType choices, in the same sequence. Each
 * puts @lngPK first only when the operation is Update, so the two can drive the same stored
 * procedure. The row overload replaces every DBNull column it checks with a fixed default: 0,
 * false, '', 0d or the shared default date. The object overload copies values directly and only
 * swaps null strings for ''. Neither method opens a connection or runs the command; they only add
 * to rcmd.Parameters.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace IXVENOR
{
    /// <summary>
    /// Method containing functions to set parameter value for stored procedures of Employee Table
    /// </summary>
    class clsDALEmployeeParameter
    {
        #region Public_Methods


        #region overloaded_method_uses_typedValue
        /// <summary>
        /// Method to set parameter value for stored procedures of Employee Table using typed value
        /// </summary>
        /// <param name="rcmd">Reference to Command Object (Added by reference)</param>
        /// <param name="vdrEmployee">Datarow object</param>
        /// <param name="venmSQLOperation">Enumeration</param>
        /// <returns>true if success, false otherwise</returns>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstEmployee.tblEmployeeRow vdrEmployee, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // bRes starts true and is set to false only inside the catch blocks, each of which
            // rethrows straight away. So the value returned at the end is true whenever control
            // reaches it, and callers learn of a failure from the exception, never from a false
            // result.
            bool bRes = true;
            // Every Add sits inside this one try. An exception partway through leaves the
            // parameters added before it on rcmd, because nothing here removes them. The method
            // also never clears or checks parameters already present on rcmd before adding its
            // own.
            try
            {                

                // @lngPK is added only for the Update operation, and it is added before everything
                // else. For any other enmSQLOperation value the command gets the same column
                // parameters with no key, so a procedure used for a non-Update call must not
                // expect @lngPK.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // The key is read from the typed property with no IsNull check, so an Update
                    // row needs a non-null lngPKEmployee. A DBNull key makes the generated getter
                    // throw StrongTypingException, which the general catch below passes on. The
                    // parameter is named @lngPK, not after the column.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEmployee.lngPKEmployee;
                }

				// IsNull is asked by column name before the typed property is read, because a
				// generated typed-dataset getter throws StrongTypingException when its column
				// holds DBNull. The string must match a column of the row's table exactly, or
				// DataRow.IsNull throws ArgumentException. Example: lngFKCompany holding DBNull
				// sends 0, and holding 12 sends 12.
				if (vdrEmployee.IsNull("lngFKCompany"))
				{
					// A null key becomes 0, so the procedure receives the same 0 for a missing
					// company key as for a stored 0. Every Int column in this overload uses this 0
					// default, keys and counters alike.
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
					// Parameters.Add(name, SqlDbType) creates the parameter with that type,
					// appends it to the collection and returns it, which is why Value can be set
					// in the same statement. The typed int is boxed into Value.
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrEmployee.lngFKCompany;
				}

				// Each column below repeats this check-then-add shape. Exactly one branch runs, so
				// each name is added once per call whether the column is null or not, and every
				// row produces the same parameter set.
				if (vdrEmployee.IsNull("lngFKBankAccount"))
				{
					rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = vdrEmployee.lngFKBankAccount;
				}

				if (vdrEmployee.IsNull("lngFKDivision"))
				{
					rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vdrEmployee.lngFKDivision;
				}

				if (vdrEmployee.IsNull("lngFKDepartment"))
				{
					rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vdrEmployee.lngFKDepartment;
				}

				if (vdrEmployee.IsNull("lngFKLocation"))
				{
					rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vdrEmployee.lngFKLocation;
				}

				// The lngFKLU columns are ordinary Int parameters here. The method sends whatever
				// integer the row holds and does not look it up anywhere, so an id that matches
				// nothing still reaches the procedure unchanged.
				if (vdrEmployee.IsNull("lngFKLUTitle"))
				{
					rcmd.Parameters.Add("@lngFKLUTitle", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUTitle", SqlDbType.Int).Value = vdrEmployee.lngFKLUTitle;
				}

				if (vdrEmployee.IsNull("lngFKLUNICode"))
				{
					rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vdrEmployee.lngFKLUNICode;
				}

				if (vdrEmployee.IsNull("lngFKLUPayrollStatus"))
				{
					rcmd.Parameters.Add("@lngFKLUPayrollStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPayrollStatus", SqlDbType.Int).Value = vdrEmployee.lngFKLUPayrollStatus;
				}

				if (vdrEmployee.IsNull("lngFKLUPaymentMethod"))
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPaymentMethod", SqlDbType.Int).Value = vdrEmployee.lngFKLUPaymentMethod;
				}

				if (vdrEmployee.IsNull("lngFKLUVPDBName"))
				{
					rcmd.Parameters.Add("@lngFKLUVPDBName", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUVPDBName", SqlDbType.Int).Value = vdrEmployee.lngFKLUVPDBName;
				}

				// Bit columns default to false when null, so a null blnRecLock and a stored false
				// look the same to the procedure. The typed bool is boxed into Value, and
				// SqlClient sends it as a bit of 0 or 1.
				if (vdrEmployee.IsNull("blnRecLock"))
				{
					rcmd.Parameters.Add("@blnRecLock", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnRecLock", SqlDbType.Bit).Value = vdrEmployee.blnRecLock;
				}

				if (vdrEmployee.IsNull("blnQPayMode"))
				{
					rcmd.Parameters.Add("@blnQPayMode", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnQPayMode", SqlDbType.Bit).Value = vdrEmployee.blnQPayMode;
				}

				// String columns default to an empty string when null, never to DBNull, so the
				// procedure always receives a non-null value. No Size is set on these NVarChar
				// parameters, so SqlClient takes the size from the value itself. For example, a
				// staff number of 'A1234' is sent with a size of five characters.
				if (vdrEmployee.IsNull("strStaffNo"))
				{
					rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = vdrEmployee.strStaffNo;
				}

				if (vdrEmployee.IsNull("strCostCode"))
				{
					rcmd.Parameters.Add("@strCostCode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCostCode", SqlDbType.NVarChar).Value = vdrEmployee.strCostCode;
				}

				// Null and empty surnames both arrive as ''. The method does no trimming and no
				// length check, so the text is sent exactly as the row stores it, leading or
				// trailing spaces included.
				if (vdrEmployee.IsNull("strSurname"))
				{
					rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vdrEmployee.strSurname;
				}

				if (vdrEmployee.IsNull("strForenames"))
				{
					rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vdrEmployee.strForenames;
				}

				if (vdrEmployee.IsNull("strSalutation"))
				{
					rcmd.Parameters.Add("@strSalutation", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSalutation", SqlDbType.NVarChar).Value = vdrEmployee.strSalutation;
				}

				// lngGender sits among the string columns but is an Int and defaults to 0 like the
				// keys. The order of Add calls follows the column list rather than grouping by
				// type, and the object overload keeps the same order.
				if (vdrEmployee.IsNull("lngGender"))
				{
					rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vdrEmployee.lngGender;
				}

				// @strEmailAddress is not checked for format here; any string the row holds is
				// sent as it is.
				if (vdrEmployee.IsNull("strEmailAddress"))
				{
					rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vdrEmployee.strEmailAddress;
				}

				// The four address lines and the postcode are independent parameters. A null in
				// one line does not shift later lines up; that line alone is sent as ''.
				if (vdrEmployee.IsNull("strAddress1"))
				{
					rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vdrEmployee.strAddress1;
				}

				if (vdrEmployee.IsNull("strAddress2"))
				{
					rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vdrEmployee.strAddress2;
				}

				if (vdrEmployee.IsNull("strAddress3"))
				{
					rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vdrEmployee.strAddress3;
				}

				if (vdrEmployee.IsNull("strAddress4"))
				{
					rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vdrEmployee.strAddress4;
				}

				if (vdrEmployee.IsNull("strPostcode"))
				{
					rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vdrEmployee.strPostcode;
				}

				if (vdrEmployee.IsNull("strPhoneNumber"))
				{
					rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vdrEmployee.strPhoneNumber;
				}

				if (vdrEmployee.IsNull("lngMaritalStatus"))
				{
					rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = vdrEmployee.lngMaritalStatus;
				}

				// Nullable date columns send the shared clsDefaultColumnValues.dtm_DEFAULT_VALUE
				// instead of DBNull. Every empty date in the row therefore arrives as that one
				// date, and the procedure cannot tell an empty date from one actually set to it.
				// Every DateTime parameter in this overload uses the same default.
				if (vdrEmployee.IsNull("dtmDOB"))
				{
					rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = vdrEmployee.dtmDOB;
				}

				// @dtmJoinDate and @dtmLeaveDate are not compared with each other. A leave date
				// before the join date, or both at the default date, is sent exactly as stored.
				if (vdrEmployee.IsNull("dtmJoinDate"))
				{
					rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = vdrEmployee.dtmJoinDate;
				}

				if (vdrEmployee.IsNull("dtmLeaveDate"))
				{
					rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = vdrEmployee.dtmLeaveDate;
				}

				// Fields are copied one at a time, with no checks between them. A row with
				// blnDirector true and a null dtmDirectorDate still sends the default date for
				// @dtmDirectorDate, and a false flag with a set date is sent just as readily.
				if (vdrEmployee.IsNull("blnDirector"))
				{
					rcmd.Parameters.Add("@blnDirector", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnDirector", SqlDbType.Bit).Value = vdrEmployee.blnDirector;
				}

				if (vdrEmployee.IsNull("dtmDirectorDate"))
				{
					rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = vdrEmployee.dtmDirectorDate;
				}

				if (vdrEmployee.IsNull("blnApplyDirectorNIRules"))
				{
					rcmd.Parameters.Add("@blnApplyDirectorNIRules", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnApplyDirectorNIRules", SqlDbType.Bit).Value = vdrEmployee.blnApplyDirectorNIRules;
				}

				if (vdrEmployee.IsNull("blnClearDirectorBFNI"))
				{
					rcmd.Parameters.Add("@blnClearDirectorBFNI", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnClearDirectorBFNI", SqlDbType.Bit).Value = vdrEmployee.blnClearDirectorBFNI;
				}

				// @strCurTaxCode is passed through as text, with no parsing or format check.
				// Whatever the row holds, an empty string included, goes to the procedure.
				if (vdrEmployee.IsNull("strCurTaxCode"))
				{
					rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.NVarChar).Value = vdrEmployee.strCurTaxCode;
				}

				if (vdrEmployee.IsNull("blnCumulativeTaxBasis"))
				{
					rcmd.Parameters.Add("@blnCumulativeTaxBasis", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnCumulativeTaxBasis", SqlDbType.Bit).Value = vdrEmployee.blnCumulativeTaxBasis;
				}

				if (vdrEmployee.IsNull("lngCalculationType"))
				{
					rcmd.Parameters.Add("@lngCalculationType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngCalculationType", SqlDbType.Int).Value = vdrEmployee.lngCalculationType;
				}

				// @strNINumber is copied as stored. The method neither changes case nor strips
				// spaces, so two rows holding the same number written differently send different
				// strings.
				if (vdrEmployee.IsNull("strNINumber"))
				{
					rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vdrEmployee.strNINumber;
				}

				if (vdrEmployee.IsNull("blnNIHoliday"))
				{
					rcmd.Parameters.Add("@blnNIHoliday", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnNIHoliday", SqlDbType.Bit).Value = vdrEmployee.blnNIHoliday;
				}

				if (vdrEmployee.IsNull("blnNICodeChanged"))
				{
					rcmd.Parameters.Add("@blnNICodeChanged", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnNICodeChanged", SqlDbType.Bit).Value = vdrEmployee.blnNICodeChanged;
				}

				// The pro-rata flag, calculation type and days worked are sent side by side, but
				// each has its own default. A true @blnProRataFirstPayment with a null day count
				// therefore sends 0.0 days alongside the true flag.
				if (vdrEmployee.IsNull("blnProRataFirstPayment"))
				{
					rcmd.Parameters.Add("@blnProRataFirstPayment", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnProRataFirstPayment", SqlDbType.Bit).Value = vdrEmployee.blnProRataFirstPayment;
				}

				if (vdrEmployee.IsNull("lngProRataCalculationType"))
				{
					rcmd.Parameters.Add("@lngProRataCalculationType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngProRataCalculationType", SqlDbType.Int).Value = vdrEmployee.lngProRataCalculationType;
				}

				// Float columns default to 0d, a double literal, so the boxed Value is a double
				// that matches SqlDbType.Float, SQL Server's 8-byte floating type. Example: 37.5
				// is sent as 37.5, and a null column is sent as 0.0.
				if (vdrEmployee.IsNull("dblProRataDaysWorked"))
				{
					rcmd.Parameters.Add("@dblProRataDaysWorked", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblProRataDaysWorked", SqlDbType.Float).Value = vdrEmployee.dblProRataDaysWorked;
				}

				// Amounts such as @dblPayRate also travel as doubles, so they carry binary
				// floating-point values. 0.1, for instance, has no exact double form, and the
				// procedure receives the nearest double to it.
				if (vdrEmployee.IsNull("dblPayRate"))
				{
					rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = vdrEmployee.dblPayRate;
				}

				if (vdrEmployee.IsNull("blnSalaried"))
				{
					rcmd.Parameters.Add("@blnSalaried", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSalaried", SqlDbType.Bit).Value = vdrEmployee.blnSalaried;
				}

				if (vdrEmployee.IsNull("dtmPayDate"))
				{
					rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vdrEmployee.dtmPayDate;
				}

				if (vdrEmployee.IsNull("dblStdHours"))
				{
					rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = vdrEmployee.dblStdHours;
				}

				if (vdrEmployee.IsNull("blnPayOvertime"))
				{
					rcmd.Parameters.Add("@blnPayOvertime", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPayOvertime", SqlDbType.Bit).Value = vdrEmployee.blnPayOvertime;
				}

				if (vdrEmployee.IsNull("blnStudentLoan"))
				{
					rcmd.Parameters.Add("@blnStudentLoan", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnStudentLoan", SqlDbType.Bit).Value = vdrEmployee.blnStudentLoan;
				}

				// The four WM counters are sent as independent Int values and are not compared. A
				// lngLastPayWM larger than lngCurTaxPeriodWM, for example, is passed on unchanged.
				if (vdrEmployee.IsNull("lngCurTaxPeriodWM"))
				{
					rcmd.Parameters.Add("@lngCurTaxPeriodWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngCurTaxPeriodWM", SqlDbType.Int).Value = vdrEmployee.lngCurTaxPeriodWM;
				}

				if (vdrEmployee.IsNull("lngCurTaxAtWM"))
				{
					rcmd.Parameters.Add("@lngCurTaxAtWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngCurTaxAtWM", SqlDbType.Int).Value = vdrEmployee.lngCurTaxAtWM;
				}

				if (vdrEmployee.IsNull("lngLastPayWM"))
				{
					rcmd.Parameters.Add("@lngLastPayWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngLastPayWM", SqlDbType.Int).Value = vdrEmployee.lngLastPayWM;
				}

				if (vdrEmployee.IsNull("lngLastTaxWM"))
				{
					rcmd.Parameters.Add("@lngLastTaxWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngLastTaxWM", SqlDbType.Int).Value = vdrEmployee.lngLastTaxWM;
				}

				if (vdrEmployee.IsNull("lngLastPayStatus"))
				{
					rcmd.Parameters.Add("@lngLastPayStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngLastPayStatus", SqlDbType.Int).Value = vdrEmployee.lngLastPayStatus;
				}

				// The SSP fields are not linked. A false blnSSPAllowed does not stop
				// dtmSSPStartDate or lngSSPQualifyingDays from being sent, and a null start date
				// sends the default date even when the flag is true.
				if (vdrEmployee.IsNull("blnSSPAllowed"))
				{
					rcmd.Parameters.Add("@blnSSPAllowed", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSSPAllowed", SqlDbType.Bit).Value = vdrEmployee.blnSSPAllowed;
				}

				if (vdrEmployee.IsNull("dtmSSPStartDate"))
				{
					rcmd.Parameters.Add("@dtmSSPStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmSSPStartDate", SqlDbType.DateTime).Value = vdrEmployee.dtmSSPStartDate;
				}

				if (vdrEmployee.IsNull("lngSSPQualifyingDays"))
				{
					rcmd.Parameters.Add("@lngSSPQualifyingDays", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngSSPQualifyingDays", SqlDbType.Int).Value = vdrEmployee.lngSSPQualifyingDays;
				}

				if (vdrEmployee.IsNull("blnHolidayHours"))
				{
					rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = vdrEmployee.blnHolidayHours;
				}

				// @dblHolsAllowance and @dblHolsTaken are sent as stored, and no remaining balance
				// is worked out. An allowance of 20 and taken of 25 arrive as 20 and 25.
				if (vdrEmployee.IsNull("dblHolsAllowance"))
				{
					rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vdrEmployee.dblHolsAllowance;
				}

				if (vdrEmployee.IsNull("dblHolsTaken"))
				{
					rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = vdrEmployee.dblHolsTaken;
				}

				if (vdrEmployee.IsNull("dblHolidayGPPer"))
				{
					rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = vdrEmployee.dblHolidayGPPer;
				}

				if (vdrEmployee.IsNull("blnPensWks"))
				{
					rcmd.Parameters.Add("@blnPensWks", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPensWks", SqlDbType.Bit).Value = vdrEmployee.blnPensWks;
				}

				// @dblP45GP and @dblP45Tax are independent Float values. A null in either one
				// sends 0.0 for that parameter only.
				if (vdrEmployee.IsNull("dblP45GP"))
				{
					rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = vdrEmployee.dblP45GP;
				}

				if (vdrEmployee.IsNull("dblP45Tax"))
				{
					rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = vdrEmployee.dblP45Tax;
				}

				if (vdrEmployee.IsNull("blnPaid"))
				{
					rcmd.Parameters.Add("@blnPaid", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPaid", SqlDbType.Bit).Value = vdrEmployee.blnPaid;
				}

				if (vdrEmployee.IsNull("blnIR35"))
				{
					rcmd.Parameters.Add("@blnIR35", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnIR35", SqlDbType.Bit).Value = vdrEmployee.blnIR35;
				}

				// @strNotes uses NText rather than NVarChar; it and @strAutoEnrolmentNotes are the
				// only NText parameters. A null value still becomes ''.
				if (vdrEmployee.IsNull("strNotes"))
				{
					rcmd.Parameters.Add("@strNotes", SqlDbType.NText).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNotes", SqlDbType.NText).Value = vdrEmployee.strNotes;
				}

				// blnLocked, dtmLockedDate and strLockedBy are copied independently. This method
				// does not set or clear a lock itself; it only forwards what the row already
				// holds.
				if (vdrEmployee.IsNull("blnLocked"))
				{
					rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = vdrEmployee.blnLocked;
				}

				if (vdrEmployee.IsNull("dtmLockedDate"))
				{
					rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = vdrEmployee.dtmLockedDate;
				}

				if (vdrEmployee.IsNull("strLockedBy"))
				{
					rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = vdrEmployee.strLockedBy;
				}

				// @dtmCreationDate and @dtmModificationDate come from the row like any other
				// column. The method does not stamp the current time, so a row with neither set
				// sends the default date for both.
				if (vdrEmployee.IsNull("dtmCreationDate"))
				{
					rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = vdrEmployee.dtmCreationDate;
				}

				if (vdrEmployee.IsNull("dtmModificationDate"))
				{
					rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = vdrEmployee.dtmModificationDate;
				}

				if (vdrEmployee.IsNull("lngStartPayWM"))
				{
					rcmd.Parameters.Add("@lngStartPayWM", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngStartPayWM", SqlDbType.Int).Value = vdrEmployee.lngStartPayWM;
				}

				// @dblSalary and @dblPayRate are separate parameters. The method neither derives
				// one from the other nor looks at blnSalaried before sending them, so both values
				// always go through.
				if (vdrEmployee.IsNull("dblSalary"))
				{
					rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = vdrEmployee.dblSalary;
				}

				if (vdrEmployee.IsNull("strIRPRNumber"))
				{
					rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = vdrEmployee.strIRPRNumber;
				}

				if (vdrEmployee.IsNull("lngNoWeeksSSP"))
				{
					rcmd.Parameters.Add("@lngNoWeeksSSP", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngNoWeeksSSP", SqlDbType.Int).Value = vdrEmployee.lngNoWeeksSSP;
				}

				if (vdrEmployee.IsNull("dtmLastPIWDate"))
				{
					rcmd.Parameters.Add("@dtmLastPIWDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLastPIWDate", SqlDbType.DateTime).Value = vdrEmployee.dtmLastPIWDate;
				}

				if (vdrEmployee.IsNull("blnHolCreditsChanged"))
				{
					rcmd.Parameters.Add("@blnHolCreditsChanged", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnHolCreditsChanged", SqlDbType.Bit).Value = vdrEmployee.blnHolCreditsChanged;
				}

				if (vdrEmployee.IsNull("blnHolDaysChanged"))
				{
					rcmd.Parameters.Add("@blnHolDaysChanged", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnHolDaysChanged", SqlDbType.Bit).Value = vdrEmployee.blnHolDaysChanged;
				}

				if (vdrEmployee.IsNull("blnRecalcHolCredits"))
				{
					rcmd.Parameters.Add("@blnRecalcHolCredits", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnRecalcHolCredits", SqlDbType.Bit).Value = vdrEmployee.blnRecalcHolCredits;
				}

				// The six BF/CF holiday-credit columns are each sent as their own Float, and no
				// totals are computed here. Accrued 10, taken 4 and adjustment 1 arrive as 10, 4
				// and 1, not as a single balance.
				if (vdrEmployee.IsNull("dblBFHolidayCreditsAccrued"))
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsAccrued", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsAccrued", SqlDbType.Float).Value = vdrEmployee.dblBFHolidayCreditsAccrued;
				}

				if (vdrEmployee.IsNull("dblCFHolidayCreditsAccrued"))
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsAccrued", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsAccrued", SqlDbType.Float).Value = vdrEmployee.dblCFHolidayCreditsAccrued;
				}

				if (vdrEmployee.IsNull("dblBFHolidayCreditsTaken"))
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsTaken", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsTaken", SqlDbType.Float).Value = vdrEmployee.dblBFHolidayCreditsTaken;
				}

				if (vdrEmployee.IsNull("dblCFHolidayCreditsTaken"))
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsTaken", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsTaken", SqlDbType.Float).Value = vdrEmployee.dblCFHolidayCreditsTaken;
				}

				if (vdrEmployee.IsNull("dblBFHolidayCreditsAdjustment"))
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsAdjustment", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblBFHolidayCreditsAdjustment", SqlDbType.Float).Value = vdrEmployee.dblBFHolidayCreditsAdjustment;
				}

				if (vdrEmployee.IsNull("dblCFHolidayCreditsAdjustment"))
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsAdjustment", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblCFHolidayCreditsAdjustment", SqlDbType.Float).Value = vdrEmployee.dblCFHolidayCreditsAdjustment;
				}

				// @dtmStudentLoanStartDate here and @dtmSLoanStopDate further down are each
				// defaulted on their own. The method does not check that the stop date follows the
				// start date.
				if (vdrEmployee.IsNull("dtmStudentLoanStartDate"))
				{
					rcmd.Parameters.Add("@dtmStudentLoanStartDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmStudentLoanStartDate", SqlDbType.DateTime).Value = vdrEmployee.dtmStudentLoanStartDate;
				}

				if (vdrEmployee.IsNull("lngFKLUPayFrequency"))
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vdrEmployee.lngFKLUPayFrequency;
				}

				if (vdrEmployee.IsNull("lngCityEmployeeCode"))
				{
					rcmd.Parameters.Add("@lngCityEmployeeCode", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngCityEmployeeCode", SqlDbType.Int).Value = vdrEmployee.lngCityEmployeeCode;
				}

				// The three printed flags are separate Bit parameters. In this code, setting one
				// does not imply anything about the other two.
				if (vdrEmployee.IsNull("blnP14P60Printed"))
				{
					rcmd.Parameters.Add("@blnP14P60Printed", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnP14P60Printed", SqlDbType.Bit).Value = vdrEmployee.blnP14P60Printed;
				}

				if (vdrEmployee.IsNull("blnIRRemittancePrinted"))
				{
					rcmd.Parameters.Add("@blnIRRemittancePrinted", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnIRRemittancePrinted", SqlDbType.Bit).Value = vdrEmployee.blnIRRemittancePrinted;
				}

				if (vdrEmployee.IsNull("blnP60Printed"))
				{
					rcmd.Parameters.Add("@blnP60Printed", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnP60Printed", SqlDbType.Bit).Value = vdrEmployee.blnP60Printed;
				}

				if (vdrEmployee.IsNull("strEmailPassword"))
				{
					rcmd.Parameters.Add("@strEmailPassword", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strEmailPassword", SqlDbType.NVarChar).Value = vdrEmployee.strEmailPassword;
				}

				if (vdrEmployee.IsNull("lngPaymentType"))
				{
					rcmd.Parameters.Add("@lngPaymentType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngPaymentType", SqlDbType.Int).Value = vdrEmployee.lngPaymentType;
				}

				if (vdrEmployee.IsNull("blnFurtherPaymentToBeMade"))
				{
					rcmd.Parameters.Add("@blnFurtherPaymentToBeMade", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnFurtherPaymentToBeMade", SqlDbType.Bit).Value = vdrEmployee.blnFurtherPaymentToBeMade;
				}

				if (vdrEmployee.IsNull("blnP38Sdeclaration"))
				{
					rcmd.Parameters.Add("@blnP38Sdeclaration", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnP38Sdeclaration", SqlDbType.Bit).Value = vdrEmployee.blnP38Sdeclaration;
				}

				if (vdrEmployee.IsNull("dtmP45EnteredDate"))
				{
					rcmd.Parameters.Add("@dtmP45EnteredDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmP45EnteredDate", SqlDbType.DateTime).Value = vdrEmployee.dtmP45EnteredDate;
				}

				// Each submission group keeps its correlation id, status and error as three
				// independent strings. A null id with a non-null status sends '' and the status
				// text side by side.
				if (vdrEmployee.IsNull("strP451CorrelationID"))
				{
					rcmd.Parameters.Add("@strP451CorrelationID", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP451CorrelationID", SqlDbType.NVarChar).Value = vdrEmployee.strP451CorrelationID;
				}

				if (vdrEmployee.IsNull("strP451Status"))
				{
					rcmd.Parameters.Add("@strP451Status", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP451Status", SqlDbType.NVarChar).Value = vdrEmployee.strP451Status;
				}

				if (vdrEmployee.IsNull("blnWNUDue"))
				{
					rcmd.Parameters.Add("@blnWNUDue", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnWNUDue", SqlDbType.Bit).Value = vdrEmployee.blnWNUDue;
				}

				if (vdrEmployee.IsNull("strWNUCorrelationID"))
				{
					rcmd.Parameters.Add("@strWNUCorrelationID", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strWNUCorrelationID", SqlDbType.NVarChar).Value = vdrEmployee.strWNUCorrelationID;
				}

				if (vdrEmployee.IsNull("strWNUStatus"))
				{
					rcmd.Parameters.Add("@strWNUStatus", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strWNUStatus", SqlDbType.NVarChar).Value = vdrEmployee.strWNUStatus;
				}

				// The five user-defined flags are five Bit parameters, each defaulting to false on
				// its own. Their meaning is not interpreted here.
				if (vdrEmployee.IsNull("blnUserDefinedFlag1"))
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag1", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag1", SqlDbType.Bit).Value = vdrEmployee.blnUserDefinedFlag1;
				}

				if (vdrEmployee.IsNull("blnUserDefinedFlag2"))
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag2", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag2", SqlDbType.Bit).Value = vdrEmployee.blnUserDefinedFlag2;
				}

				if (vdrEmployee.IsNull("blnUserDefinedFlag3"))
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag3", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag3", SqlDbType.Bit).Value = vdrEmployee.blnUserDefinedFlag3;
				}

				if (vdrEmployee.IsNull("blnUserDefinedFlag4"))
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag4", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag4", SqlDbType.Bit).Value = vdrEmployee.blnUserDefinedFlag4;
				}

				if (vdrEmployee.IsNull("blnUserDefinedFlag5"))
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag5", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnUserDefinedFlag5", SqlDbType.Bit).Value = vdrEmployee.blnUserDefinedFlag5;
				}

				// @strNewTaxCode, @blnNewTaxCodeTaxBasis and @dtmNewTaxCodeEffectiveDate are
				// handled independently. A null code with a set date sends '' alongside that date.
				if (vdrEmployee.IsNull("strNewTaxCode"))
				{
					rcmd.Parameters.Add("@strNewTaxCode", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNewTaxCode", SqlDbType.NVarChar).Value = vdrEmployee.strNewTaxCode;
				}

				if (vdrEmployee.IsNull("blnNewTaxCodeTaxBasis"))
				{
					rcmd.Parameters.Add("@blnNewTaxCodeTaxBasis", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnNewTaxCodeTaxBasis", SqlDbType.Bit).Value = vdrEmployee.blnNewTaxCodeTaxBasis;
				}

				if (vdrEmployee.IsNull("dtmNewTaxCodeEffectiveDate"))
				{
					rcmd.Parameters.Add("@dtmNewTaxCodeEffectiveDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmNewTaxCodeEffectiveDate", SqlDbType.DateTime).Value = vdrEmployee.dtmNewTaxCodeEffectiveDate;
				}

				if (vdrEmployee.IsNull("dtmSLoanStopDate"))
				{
					rcmd.Parameters.Add("@dtmSLoanStopDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmSLoanStopDate", SqlDbType.DateTime).Value = vdrEmployee.dtmSLoanStopDate;
				}

				if (vdrEmployee.IsNull("strP451Error"))
				{
					rcmd.Parameters.Add("@strP451Error", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP451Error", SqlDbType.NVarChar).Value = vdrEmployee.strP451Error;
				}

				if (vdrEmployee.IsNull("strWNUError"))
				{
					rcmd.Parameters.Add("@strWNUError", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strWNUError", SqlDbType.NVarChar).Value = vdrEmployee.strWNUError;
				}

				if (vdrEmployee.IsNull("strOldStaffNo"))
				{
					rcmd.Parameters.Add("@strOldStaffNo", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strOldStaffNo", SqlDbType.NVarChar).Value = vdrEmployee.strOldStaffNo;
				}

				// @dblSubContractorUTR is a Float, so a value stored in it travels as a double.
				// Doubles hold whole numbers exactly up to 2^53 (9,007,199,254,740,992), so a
				// ten-digit value such as 1234567890 arrives unchanged. A null column sends 0.0.
				if (vdrEmployee.IsNull("dblSubContractorUTR"))
				{
					rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = vdrEmployee.dblSubContractorUTR;
				}

				if (vdrEmployee.IsNull("strTradingName"))
				{
					rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = vdrEmployee.strTradingName;
				}

				if (vdrEmployee.IsNull("strCompanyRegistrationNumber"))
				{
					rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.NVarChar).Value = vdrEmployee.strCompanyRegistrationNumber;
				}

				if (vdrEmployee.IsNull("strSubcontractorVerificationNumber"))
				{
					rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.NVarChar).Value = vdrEmployee.strSubcontractorVerificationNumber;
				}

				if (vdrEmployee.IsNull("lngTaxTreatment"))
				{
					rcmd.Parameters.Add("@lngTaxTreatment", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngTaxTreatment", SqlDbType.Int).Value = vdrEmployee.lngTaxTreatment;
				}

				if (vdrEmployee.IsNull("strCISCorrelationID"))
				{
					rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.NVarChar).Value = vdrEmployee.strCISCorrelationID;
				}

				if (vdrEmployee.IsNull("strCISStatus"))
				{
					rcmd.Parameters.Add("@strCISStatus", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCISStatus", SqlDbType.NVarChar).Value = vdrEmployee.strCISStatus;
				}

				if (vdrEmployee.IsNull("strCISError"))
				{
					rcmd.Parameters.Add("@strCISError", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strCISError", SqlDbType.NVarChar).Value = vdrEmployee.strCISError;
				}

				if (vdrEmployee.IsNull("lngBusinessType"))
				{
					rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = vdrEmployee.lngBusinessType;
				}

				// @dblPartnershipUTR gets the same Float handling and 0.0 default as
				// @dblSubContractorUTR. The partnership name next to it is an NVarChar and is not
				// checked against it.
				if (vdrEmployee.IsNull("dblPartnershipUTR"))
				{
					rcmd.Parameters.Add("@dblPartnershipUTR", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblPartnershipUTR", SqlDbType.Float).Value = vdrEmployee.dblPartnershipUTR;
				}

				if (vdrEmployee.IsNull("strPartnershipName"))
				{
					rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = vdrEmployee.strPartnershipName;
				}

				if (vdrEmployee.IsNull("blnP6Details"))
				{
					rcmd.Parameters.Add("@blnP6Details", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnP6Details", SqlDbType.Bit).Value = vdrEmployee.blnP6Details;
				}

				if (vdrEmployee.IsNull("blnSubcontractor"))
				{
					rcmd.Parameters.Add("@blnSubcontractor", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSubcontractor", SqlDbType.Bit).Value = vdrEmployee.blnSubcontractor;
				}

				if (vdrEmployee.IsNull("strHRVerificatioNo"))
				{
					rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.NVarChar).Value = vdrEmployee.strHRVerificatioNo;
				}

				if (vdrEmployee.IsNull("dtmP453Received"))
				{
					rcmd.Parameters.Add("@dtmP453Received", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmP453Received", SqlDbType.DateTime).Value = vdrEmployee.dtmP453Received;
				}

				if (vdrEmployee.IsNull("dtmP46Received"))
				{
					rcmd.Parameters.Add("@dtmP46Received", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmP46Received", SqlDbType.DateTime).Value = vdrEmployee.dtmP46Received;
				}

				if (vdrEmployee.IsNull("blnSpouseBereaved"))
				{
					rcmd.Parameters.Add("@blnSpouseBereaved", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnSpouseBereaved", SqlDbType.Bit).Value = vdrEmployee.blnSpouseBereaved;
				}

				// These three @strP46Pen parameters, like @strID at the end, use VarChar, the
				// non-Unicode type, rather than NVarChar; a null still becomes ''. The SqlDbType
				// for each name has to stay the same in both overloads, or they would send
				// different types for the same name.
				if (vdrEmployee.IsNull("strP46PenCorrId"))
				{
					rcmd.Parameters.Add("@strP46PenCorrId", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP46PenCorrId", SqlDbType.VarChar).Value = vdrEmployee.strP46PenCorrId;
				}

				if (vdrEmployee.IsNull("strP46PenStatus"))
				{
					rcmd.Parameters.Add("@strP46PenStatus", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP46PenStatus", SqlDbType.VarChar).Value = vdrEmployee.strP46PenStatus;
				}

				if (vdrEmployee.IsNull("strP46PenError"))
				{
					rcmd.Parameters.Add("@strP46PenError", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strP46PenError", SqlDbType.VarChar).Value = vdrEmployee.strP46PenError;
				}

				if (vdrEmployee.IsNull("blnResetHolidayCredits"))
				{
					rcmd.Parameters.Add("@blnResetHolidayCredits", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnResetHolidayCredits", SqlDbType.Bit).Value = vdrEmployee.blnResetHolidayCredits;
				}

				// @dtmTUPE follows the same date rule: DBNull becomes the shared default date, and
				// any other value is passed as the typed DateTime.
				if (vdrEmployee.IsNull("dtmTUPE"))
				{
					rcmd.Parameters.Add("@dtmTUPE", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmTUPE", SqlDbType.DateTime).Value = vdrEmployee.dtmTUPE;
				}

				if (vdrEmployee.IsNull("strPhoneNumber2"))
				{
					rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.NVarChar).Value = vdrEmployee.strPhoneNumber2;
				}

				if (vdrEmployee.IsNull("blnApprentice"))
				{
					rcmd.Parameters.Add("@blnApprentice", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnApprentice", SqlDbType.Bit).Value = vdrEmployee.blnApprentice;
				}

				if (vdrEmployee.IsNull("dtmEffectiveDateOfCurrentTaxCode"))
				{
					rcmd.Parameters.Add("@dtmEffectiveDateOfCurrentTaxCode", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmEffectiveDateOfCurrentTaxCode", SqlDbType.DateTime).Value = vdrEmployee.dtmEffectiveDateOfCurrentTaxCode;
				}

				if (vdrEmployee.IsNull("blnMigrationDone"))
				{
					rcmd.Parameters.Add("@blnMigrationDone", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnMigrationDone", SqlDbType.Bit).Value = vdrEmployee.blnMigrationDone;
				}

				if (vdrEmployee.IsNull("strOldIRPRNo"))
				{
					rcmd.Parameters.Add("@strOldIRPRNo", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strOldIRPRNo", SqlDbType.NVarChar).Value = vdrEmployee.strOldIRPRNo;
				}

				if (vdrEmployee.IsNull("strPassportNo"))
				{
					rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = vdrEmployee.strPassportNo;
				}

				if (vdrEmployee.IsNull("strForeignCountry"))
				{
					rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = vdrEmployee.strForeignCountry;
				}

				if (vdrEmployee.IsNull("blnIrregularPayment"))
				{
					rcmd.Parameters.Add("@blnIrregularPayment", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnIrregularPayment", SqlDbType.Bit).Value = vdrEmployee.blnIrregularPayment;
				}

				// @strNormalHoursWorked and @strNVRStatus use NChar, the fixed-length Unicode
				// type. As with the other strings, no Size is given, so the length comes from the
				// value. A null column sends ''.
				if (vdrEmployee.IsNull("strNormalHoursWorked"))
				{
					rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.NChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.NChar).Value = vdrEmployee.strNormalHoursWorked;
				}

				if (vdrEmployee.IsNull("blnFPSSubmitted"))
				{
					rcmd.Parameters.Add("@blnFPSSubmitted", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnFPSSubmitted", SqlDbType.Bit).Value = vdrEmployee.blnFPSSubmitted;
				}

				if (vdrEmployee.IsNull("dtmLongTermSicknessenddate"))
				{
					rcmd.Parameters.Add("@dtmLongTermSicknessenddate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmLongTermSicknessenddate", SqlDbType.DateTime).Value = vdrEmployee.dtmLongTermSicknessenddate;
				}

				// The postponement, opt-out and enrolment dates in this run each fall back to the
				// shared default date on their own. A row may therefore send any mix of real and
				// default dates.
				if (vdrEmployee.IsNull("dtmWorkerPostponeDate"))
				{
					rcmd.Parameters.Add("@dtmWorkerPostponeDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmWorkerPostponeDate", SqlDbType.DateTime).Value = vdrEmployee.dtmWorkerPostponeDate;
				}

				if (vdrEmployee.IsNull("dtmJobholderOptOut"))
				{
					rcmd.Parameters.Add("@dtmJobholderOptOut", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmJobholderOptOut", SqlDbType.DateTime).Value = vdrEmployee.dtmJobholderOptOut;
				}

				if (vdrEmployee.IsNull("dtmOptInEnrolment"))
				{
					rcmd.Parameters.Add("@dtmOptInEnrolment", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmOptInEnrolment", SqlDbType.DateTime).Value = vdrEmployee.dtmOptInEnrolment;
				}

				if (vdrEmployee.IsNull("strNVRCorrID"))
				{
					rcmd.Parameters.Add("@strNVRCorrID", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNVRCorrID", SqlDbType.NVarChar).Value = vdrEmployee.strNVRCorrID;
				}

				if (vdrEmployee.IsNull("strNVRStatus"))
				{
					rcmd.Parameters.Add("@strNVRStatus", SqlDbType.NChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strNVRStatus", SqlDbType.NChar).Value = vdrEmployee.strNVRStatus;
				}

				if (vdrEmployee.IsNull("blnCasualWorker"))
				{
					rcmd.Parameters.Add("@blnCasualWorker", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnCasualWorker", SqlDbType.Bit).Value = vdrEmployee.blnCasualWorker;
				}

				// @lngAECategory and the lngenm columns further down are plain Int values with no
				// range check. Any integer the row holds, negative ones included, is forwarded.
				if (vdrEmployee.IsNull("lngAECategory"))
				{
					rcmd.Parameters.Add("@lngAECategory", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngAECategory", SqlDbType.Int).Value = vdrEmployee.lngAECategory;
				}

				if (vdrEmployee.IsNull("lngFKLUPensionSchemeType"))
				{
					rcmd.Parameters.Add("@lngFKLUPensionSchemeType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKLUPensionSchemeType", SqlDbType.Int).Value = vdrEmployee.lngFKLUPensionSchemeType;
				}

				if (vdrEmployee.IsNull("blnExludedFromAE"))
				{
					rcmd.Parameters.Add("@blnExludedFromAE", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnExludedFromAE", SqlDbType.Bit).Value = vdrEmployee.blnExludedFromAE;
				}

				if (vdrEmployee.IsNull("blnEmpInQualifyingSchemePriorToStaging"))
				{
					rcmd.Parameters.Add("@blnEmpInQualifyingSchemePriorToStaging", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEmpInQualifyingSchemePriorToStaging", SqlDbType.Bit).Value = vdrEmployee.blnEmpInQualifyingSchemePriorToStaging;
				}

				// @dblEYUTaxablePay follows the Float rule: a null column sends 0.0, and any other
				// value is sent as the stored double.
				if (vdrEmployee.IsNull("dblEYUTaxablePay"))
				{
					rcmd.Parameters.Add("@dblEYUTaxablePay", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblEYUTaxablePay", SqlDbType.Float).Value = vdrEmployee.dblEYUTaxablePay;
				}

				if (vdrEmployee.IsNull("dtmAssessAfterOptIn"))
				{
					rcmd.Parameters.Add("@dtmAssessAfterOptIn", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAssessAfterOptIn", SqlDbType.DateTime).Value = vdrEmployee.dtmAssessAfterOptIn;
				}

				if (vdrEmployee.IsNull("blnEJTriggeredDuringQualifyingPension"))
				{
					rcmd.Parameters.Add("@blnEJTriggeredDuringQualifyingPension", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnEJTriggeredDuringQualifyingPension", SqlDbType.Bit).Value = vdrEmployee.blnEJTriggeredDuringQualifyingPension;
				}

				if (vdrEmployee.IsNull("dtmEmpPostponementEndDate"))
				{
					rcmd.Parameters.Add("@dtmEmpPostponementEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmEmpPostponementEndDate", SqlDbType.DateTime).Value = vdrEmployee.dtmEmpPostponementEndDate;
				}

				if (vdrEmployee.IsNull("dtmDateEmpLastOptedOut"))
				{
					rcmd.Parameters.Add("@dtmDateEmpLastOptedOut", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDateEmpLastOptedOut", SqlDbType.DateTime).Value = vdrEmployee.dtmDateEmpLastOptedOut;
				}

				if (vdrEmployee.IsNull("dtmDateEmpCeasedContribs"))
				{
					rcmd.Parameters.Add("@dtmDateEmpCeasedContribs", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDateEmpCeasedContribs", SqlDbType.DateTime).Value = vdrEmployee.dtmDateEmpCeasedContribs;
				}

				if (vdrEmployee.IsNull("blnAlreadyInQualifyingScheme"))
				{
					rcmd.Parameters.Add("@blnAlreadyInQualifyingScheme", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnAlreadyInQualifyingScheme", SqlDbType.Bit).Value = vdrEmployee.blnAlreadyInQualifyingScheme;
				}

				if (vdrEmployee.IsNull("blnActiveAEPension"))
				{
					rcmd.Parameters.Add("@blnActiveAEPension", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnActiveAEPension", SqlDbType.Bit).Value = vdrEmployee.blnActiveAEPension;
				}

				if (vdrEmployee.IsNull("blnImpracticalToReportWork"))
				{
					rcmd.Parameters.Add("@blnImpracticalToReportWork", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnImpracticalToReportWork", SqlDbType.Bit).Value = vdrEmployee.blnImpracticalToReportWork;
				}

				if (vdrEmployee.IsNull("strOptoutRef"))
				{
					rcmd.Parameters.Add("@strOptoutRef", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strOptoutRef", SqlDbType.NVarChar).Value = vdrEmployee.strOptoutRef;
				}

				if (vdrEmployee.IsNull("blnOldPayrollIDUnknown"))
				{
					rcmd.Parameters.Add("@blnOldPayrollIDUnknown", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnOldPayrollIDUnknown", SqlDbType.Bit).Value = vdrEmployee.blnOldPayrollIDUnknown;
				}

				if (vdrEmployee.IsNull("dtmEJPostponementDate"))
				{
					rcmd.Parameters.Add("@dtmEJPostponementDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmEJPostponementDate", SqlDbType.DateTime).Value = vdrEmployee.dtmEJPostponementDate;
				}

				if (vdrEmployee.IsNull("blnQualTransferToAE"))
				{
					rcmd.Parameters.Add("@blnQualTransferToAE", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnQualTransferToAE", SqlDbType.Bit).Value = vdrEmployee.blnQualTransferToAE;
				}

				if (vdrEmployee.IsNull("blnPostponementLetterReceived"))
				{
					rcmd.Parameters.Add("@blnPostponementLetterReceived", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPostponementLetterReceived", SqlDbType.Bit).Value = vdrEmployee.blnPostponementLetterReceived;
				}

				if (vdrEmployee.IsNull("blnPensionProviderNotifiedLeaver"))
				{
					rcmd.Parameters.Add("@blnPensionProviderNotifiedLeaver", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnPensionProviderNotifiedLeaver", SqlDbType.Bit).Value = vdrEmployee.blnPensionProviderNotifiedLeaver;
				}

				if (vdrEmployee.IsNull("dtmContractualEnrolment"))
				{
					rcmd.Parameters.Add("@dtmContractualEnrolment", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmContractualEnrolment", SqlDbType.DateTime).Value = vdrEmployee.dtmContractualEnrolment;
				}

				if (vdrEmployee.IsNull("lngNOWPensionRecordType"))
				{
					rcmd.Parameters.Add("@lngNOWPensionRecordType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngNOWPensionRecordType", SqlDbType.Int).Value = vdrEmployee.lngNOWPensionRecordType;
				}

				// @lngRetirementAge is an Int sent as stored, with the usual 0 default. A row with
				// no retirement age therefore sends 0, not a null.
				if (vdrEmployee.IsNull("lngRetirementAge"))
				{
					rcmd.Parameters.Add("@lngRetirementAge", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngRetirementAge", SqlDbType.Int).Value = vdrEmployee.lngRetirementAge;
				}

				if (vdrEmployee.IsNull("dtmAESchemeJoinDate"))
				{
					rcmd.Parameters.Add("@dtmAESchemeJoinDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAESchemeJoinDate", SqlDbType.DateTime).Value = vdrEmployee.dtmAESchemeJoinDate;
				}

				if (vdrEmployee.IsNull("dtmAEEmployeeEligibleDate"))
				{
					rcmd.Parameters.Add("@dtmAEEmployeeEligibleDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmAEEmployeeEligibleDate", SqlDbType.DateTime).Value = vdrEmployee.dtmAEEmployeeEligibleDate;
				}

				if (vdrEmployee.IsNull("dblQualifyingEarnings"))
				{
					rcmd.Parameters.Add("@dblQualifyingEarnings", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblQualifyingEarnings", SqlDbType.Float).Value = vdrEmployee.dblQualifyingEarnings;
				}

				if (vdrEmployee.IsNull("dtmCategorisationDate"))
				{
					rcmd.Parameters.Add("@dtmCategorisationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmCategorisationDate", SqlDbType.DateTime).Value = vdrEmployee.dtmCategorisationDate;
				}

				if (vdrEmployee.IsNull("strVATNumber"))
				{
					rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = vdrEmployee.strVATNumber;
				}

				if (vdrEmployee.IsNull("dtmDateSetToLeft"))
				{
					rcmd.Parameters.Add("@dtmDateSetToLeft", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDateSetToLeft", SqlDbType.DateTime).Value = vdrEmployee.dtmDateSetToLeft;
				}

				// @lngWPKEmployee is an Int, while @lngWFKPortalRegistration further down is the
				// only BigInt in the method. A value above 2,147,483,647 can only be carried by
				// the BigInt one.
				if (vdrEmployee.IsNull("lngWPKEmployee"))
				{
					rcmd.Parameters.Add("@lngWPKEmployee", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngWPKEmployee", SqlDbType.Int).Value = vdrEmployee.lngWPKEmployee;
				}

				if (vdrEmployee.IsNull("dtmBFAlreadyPayingIntoAEScheme"))
				{
					rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoAEScheme", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoAEScheme", SqlDbType.DateTime).Value = vdrEmployee.dtmBFAlreadyPayingIntoAEScheme;
				}

				if (vdrEmployee.IsNull("dtmBFAlreadyPayingIntoQualifyingScheme"))
				{
					rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoQualifyingScheme", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoQualifyingScheme", SqlDbType.DateTime).Value = vdrEmployee.dtmBFAlreadyPayingIntoQualifyingScheme;
				}

				// The three already-paid pension amounts are independent Float parameters. Each is
				// sent as 0.0 when its column is null, and they are not added together.
				if (vdrEmployee.IsNull("dblAlreadyPaidEEPension"))
				{
					rcmd.Parameters.Add("@dblAlreadyPaidEEPension", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAlreadyPaidEEPension", SqlDbType.Float).Value = vdrEmployee.dblAlreadyPaidEEPension;
				}

				if (vdrEmployee.IsNull("dblAlreadyPaidERPension"))
				{
					rcmd.Parameters.Add("@dblAlreadyPaidERPension", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAlreadyPaidERPension", SqlDbType.Float).Value = vdrEmployee.dblAlreadyPaidERPension;
				}

				if (vdrEmployee.IsNull("dblAlreadyPaidAVCPension"))
				{
					rcmd.Parameters.Add("@dblAlreadyPaidAVCPension", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblAlreadyPaidAVCPension", SqlDbType.Float).Value = vdrEmployee.dblAlreadyPaidAVCPension;
				}

				// Columns whose names start with lngenm are sent as Int parameters with the usual
				// 0 default. This code neither casts nor validates them.
				if (vdrEmployee.IsNull("lngenmPortalRowStatus"))
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrEmployee.lngenmPortalRowStatus;
				}

				if (vdrEmployee.IsNull("dtmEnrolWorkersSubmissionSent"))
				{
					rcmd.Parameters.Add("@dtmEnrolWorkersSubmissionSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmEnrolWorkersSubmissionSent", SqlDbType.DateTime).Value = vdrEmployee.dtmEnrolWorkersSubmissionSent;
				}

				if (vdrEmployee.IsNull("lngenmStudentLoanPlanType"))
				{
					rcmd.Parameters.Add("@lngenmStudentLoanPlanType", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenmStudentLoanPlanType", SqlDbType.Int).Value = vdrEmployee.lngenmStudentLoanPlanType;
				}

				if (vdrEmployee.IsNull("dtmApprenticeshipEndDate"))
				{
					rcmd.Parameters.Add("@dtmApprenticeshipEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmApprenticeshipEndDate", SqlDbType.DateTime).Value = vdrEmployee.dtmApprenticeshipEndDate;
				}

				if (vdrEmployee.IsNull("lngenm3YearReenromentStatus"))
				{
					rcmd.Parameters.Add("@lngenm3YearReenromentStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngenm3YearReenromentStatus", SqlDbType.Int).Value = vdrEmployee.lngenm3YearReenromentStatus;
				}

				// @lngWFKCompany is separate from @lngFKCompany at the top. Both are sent, each
				// with its own 0 default, and nothing here requires them to agree.
				if (vdrEmployee.IsNull("lngWFKCompany"))
				{
					rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = vdrEmployee.lngWFKCompany;
				}

				// @strAutoEnrolmentNotes is the second NText parameter, next to @strNotes. Null
				// notes are sent as ''.
				if (vdrEmployee.IsNull("strAutoEnrolmentNotes"))
				{
					rcmd.Parameters.Add("@strAutoEnrolmentNotes", SqlDbType.NText).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strAutoEnrolmentNotes", SqlDbType.NText).Value = vdrEmployee.strAutoEnrolmentNotes;
				}

				if (vdrEmployee.IsNull("blnNoPostponement"))
				{
					rcmd.Parameters.Add("@blnNoPostponement", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnNoPostponement", SqlDbType.Bit).Value = vdrEmployee.blnNoPostponement;
				}

				if (vdrEmployee.IsNull("lngWFKPortalRegistration"))
				{
					// @lngWFKPortalRegistration is the only BigInt parameter. Its null default is
					// the int literal 0, which is boxed as Int32 and converted by SqlClient to the
					// 64-bit type when the command is sent. A non-null value comes from the typed
					// property.
					rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = vdrEmployee.lngWFKPortalRegistration;
				}

				if (vdrEmployee.IsNull("blnLeaverSubmittedToPensionSync"))
				{
					rcmd.Parameters.Add("@blnLeaverSubmittedToPensionSync", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnLeaverSubmittedToPensionSync", SqlDbType.Bit).Value = vdrEmployee.blnLeaverSubmittedToPensionSync;
				}

				if (vdrEmployee.IsNull("lngFKPensionSyncTransactionWhereLeaverSubmitted"))
				{
					rcmd.Parameters.Add("@lngFKPensionSyncTransactionWhereLeaverSubmitted", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPensionSyncTransactionWhereLeaverSubmitted", SqlDbType.Int).Value = vdrEmployee.lngFKPensionSyncTransactionWhereLeaverSubmitted;
				}

				if (vdrEmployee.IsNull("lngPeriodAEAssessWorkersTurnedOn"))
				{
					rcmd.Parameters.Add("@lngPeriodAEAssessWorkersTurnedOn", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngPeriodAEAssessWorkersTurnedOn", SqlDbType.Int).Value = vdrEmployee.lngPeriodAEAssessWorkersTurnedOn;
				}

				// @lngOptOutViaAPI is declared Int rather than Bit, so values other than 0 and 1
				// pass through unchanged.
				if (vdrEmployee.IsNull("lngOptOutViaAPI"))
				{
					rcmd.Parameters.Add("@lngOptOutViaAPI", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngOptOutViaAPI", SqlDbType.Int).Value = vdrEmployee.lngOptOutViaAPI;
				}

				if (vdrEmployee.IsNull("dblTaxableBenefitsYTD"))
				{
					rcmd.Parameters.Add("@dblTaxableBenefitsYTD", SqlDbType.Float).Value = 0d;
				}
				else
				{
					rcmd.Parameters.Add("@dblTaxableBenefitsYTD", SqlDbType.Float).Value = vdrEmployee.dblTaxableBenefitsYTD;
				}

				if (vdrEmployee.IsNull("dtmDateAEAssessWorkersTurnedOn"))
				{
					rcmd.Parameters.Add("@dtmDateAEAssessWorkersTurnedOn", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@dtmDateAEAssessWorkersTurnedOn", SqlDbType.DateTime).Value = vdrEmployee.dtmDateAEAssessWorkersTurnedOn;
				}

				if (vdrEmployee.IsNull("lngFKEmployeePreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKEmployeePreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKEmployeePreviousYear", SqlDbType.Int).Value = vdrEmployee.lngFKEmployeePreviousYear;
				}

				if (vdrEmployee.IsNull("lngFKPayrollGroup"))
				{
					rcmd.Parameters.Add("@lngFKPayrollGroup", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPayrollGroup", SqlDbType.Int).Value = vdrEmployee.lngFKPayrollGroup;
				}

				// @strID is the last parameter added, and it is VarChar like the @strP46Pen
				// strings. After this point the command holds one parameter per listed column,
				// plus @lngPK on Update.
				if (vdrEmployee.IsNull("strID"))
				{
					rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
				}
				else
				{
					rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrEmployee.strID;
				}


            }
            catch (SqlException cSQLExcep)
            {
                // The SqlException catch has to come before the general Exception catch, because
                // C# rejects a catch clause that an earlier clause already covers. Both clauses
                // only record false and rethrow, so the exception type reaching the caller is
                // unchanged.
                bRes = false;
                throw (cSQLExcep);
            }
            catch (Exception cexp)
            {
                // Non-SQL failures land here and are rethrown with their type unchanged. Examples
                // are StrongTypingException from a null key read, ArgumentException from an
                // unknown column name, and NullReferenceException from a null rcmd or row.
                bRes = false;
                throw (cexp);
            }
            // This is reached only when every Add succeeded, so the value returned is true, and
            // the command now carries the full parameter set for the chosen operation.
            return bRes;
        }
        #endregion


        #region overloaded_method_uses_ListObject
        /// <summary>
        /// Method to set parameter value for stored procedures of Employee table using ListObject
        /// </summary>
        /// <param name="rcmd">Reference Object (Added by reference)</param>
        /// <param name="vobjEmployee">ListObject Object</param>
        /// <param name="venmSQLOperation">Enumeration</param>
        /// <returns>true if success, false otherwise</returns>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.Employee vobjEmployee, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // As in the row overload, bRes becomes false only just before a rethrow, so this
            // method either returns true or throws.
            bool bRes = true;
            // The try covers every member read on vobjEmployee. A null object fails at its first
            // access, before any parameter is added: the key for Update, or lngFKCompany
            // otherwise. The resulting NullReferenceException is passed on by the general catch.
            try
            {                

                // The Update check mirrors the row overload, so both produce the same names:
                // @lngPK first for Update, and absent otherwise.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // lngPKEmployee is read directly, and whatever key value the object holds is
                    // sent as @lngPK.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEmployee.lngPKEmployee;
                }

                // Members that are not strings are copied with no test at all. No default
                // substitution happens in this overload, so the procedure gets exactly what the
                // object holds. This is the main difference from the row overload, which swaps
                // DBNull columns for 0, false, '' or the shared default date.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjEmployee.lngFKCompany;

                rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = vobjEmployee.lngFKBankAccount;

                rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vobjEmployee.lngFKDivision;

                rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjEmployee.lngFKDepartment;

                rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vobjEmployee.lngFKLocation;

                rcmd.Parameters.Add("@lngFKLUTitle", SqlDbType.Int).Value = vobjEmployee.lngFKLUTitle;

                rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vobjEmployee.lngFKLUNICode;

                rcmd.Parameters.Add("@lngFKLUPayrollStatus", SqlDbType.Int).Value = vobjEmployee.lngFKLUPayrollStatus;

                rcmd.Parameters.Add("@lngFKLUPaymentMethod", SqlDbType.Int).Value = vobjEmployee.lngFKLUPaymentMethod;

                // The key and lookup members go in as Int parameters, in the same order as in the
                // row overload. Keeping the orders aligned lets the two overloads be compared line
                // by line when a column is added to both.
                rcmd.Parameters.Add("@lngFKLUVPDBName", SqlDbType.Int).Value = vobjEmployee.lngFKLUVPDBName;

                // Bit members are copied as they are; no false default is applied here.
                rcmd.Parameters.Add("@blnRecLock", SqlDbType.Bit).Value = vobjEmployee.blnRecLock;

                rcmd.Parameters.Add("@blnQPayMode", SqlDbType.Bit).Value = vobjEmployee.blnQPayMode;

                // Strings are the only members checked, and only against C# null. ADO.NET treats a
                // parameter whose Value is null as not supplied, so '' is sent instead to keep the
                // parameter present. An empty string passes through the else branch unchanged,
                // which gives the same result.
                if (vobjEmployee.strStaffNo == null)
                {
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.NVarChar).Value = vobjEmployee.strStaffNo;
                }

                if (vobjEmployee.strCostCode == null)
                {
                    rcmd.Parameters.Add("@strCostCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCostCode", SqlDbType.NVarChar).Value = vobjEmployee.strCostCode;
                }

                if (vobjEmployee.strSurname == null)
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vobjEmployee.strSurname;
                }

                if (vobjEmployee.strForenames == null)
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForenames", SqlDbType.NVarChar).Value = vobjEmployee.strForenames;
                }

                if (vobjEmployee.strSalutation == null)
                {
                    rcmd.Parameters.Add("@strSalutation", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSalutation", SqlDbType.NVarChar).Value = vobjEmployee.strSalutation;
                }

                rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vobjEmployee.lngGender;

                if (vobjEmployee.strEmailAddress == null)
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vobjEmployee.strEmailAddress;
                }

                if (vobjEmployee.strAddress1 == null)
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.NVarChar).Value = vobjEmployee.strAddress1;
                }

                if (vobjEmployee.strAddress2 == null)
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.NVarChar).Value = vobjEmployee.strAddress2;
                }

                if (vobjEmployee.strAddress3 == null)
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.NVarChar).Value = vobjEmployee.strAddress3;
                }

                if (vobjEmployee.strAddress4 == null)
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.NVarChar).Value = vobjEmployee.strAddress4;
                }

                if (vobjEmployee.strPostcode == null)
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.NVarChar).Value = vobjEmployee.strPostcode;
                }

                if (vobjEmployee.strPhoneNumber == null)
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.NVarChar).Value = vobjEmployee.strPhoneNumber;
                }

                rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = vobjEmployee.lngMaritalStatus;

                // Dates are sent exactly as the object holds them. Unlike the row overload,
                // nothing replaces an unset date with clsDefaultColumnValues.dtm_DEFAULT_VALUE, so
                // any such replacement must already be in the object before this call.
                rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = vobjEmployee.dtmDOB;

                rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = vobjEmployee.dtmJoinDate;

                rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = vobjEmployee.dtmLeaveDate;

                rcmd.Parameters.Add("@blnDirector", SqlDbType.Bit).Value = vobjEmployee.blnDirector;

                rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = vobjEmployee.dtmDirectorDate;

                rcmd.Parameters.Add("@blnApplyDirectorNIRules", SqlDbType.Bit).Value = vobjEmployee.blnApplyDirectorNIRules;

                rcmd.Parameters.Add("@blnClearDirectorBFNI", SqlDbType.Bit).Value = vobjEmployee.blnClearDirectorBFNI;

                // @strCurTaxCode gets the same null-to-'' rule as every string here. The text
                // itself is not parsed or trimmed before it is sent.
                if (vobjEmployee.strCurTaxCode == null)
                {
                    rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.NVarChar).Value = vobjEmployee.strCurTaxCode;
                }

                rcmd.Parameters.Add("@blnCumulativeTaxBasis", SqlDbType.Bit).Value = vobjEmployee.blnCumulativeTaxBasis;

                rcmd.Parameters.Add("@lngCalculationType", SqlDbType.Int).Value = vobjEmployee.lngCalculationType;

                if (vobjEmployee.strNINumber == null)
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.NVarChar).Value = vobjEmployee.strNINumber;
                }

                rcmd.Parameters.Add("@blnNIHoliday", SqlDbType.Bit).Value = vobjEmployee.blnNIHoliday;

                rcmd.Parameters.Add("@blnNICodeChanged", SqlDbType.Bit).Value = vobjEmployee.blnNICodeChanged;

                rcmd.Parameters.Add("@blnProRataFirstPayment", SqlDbType.Bit).Value = vobjEmployee.blnProRataFirstPayment;

                rcmd.Parameters.Add("@lngProRataCalculationType", SqlDbType.Int).Value = vobjEmployee.lngProRataCalculationType;

                // Float members such as @dblProRataDaysWorked go straight through: 2.5 is sent as
                // 2.5. There is no 0d substitution, so an unset member sends whatever value the
                // object holds.
                rcmd.Parameters.Add("@dblProRataDaysWorked", SqlDbType.Float).Value = vobjEmployee.dblProRataDaysWorked;

                rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = vobjEmployee.dblPayRate;

                rcmd.Parameters.Add("@blnSalaried", SqlDbType.Bit).Value = vobjEmployee.blnSalaried;

                rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vobjEmployee.dtmPayDate;

                rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = vobjEmployee.dblStdHours;

                rcmd.Parameters.Add("@blnPayOvertime", SqlDbType.Bit).Value = vobjEmployee.blnPayOvertime;

                rcmd.Parameters.Add("@blnStudentLoan", SqlDbType.Bit).Value = vobjEmployee.blnStudentLoan;

                // The WM counters are copied as four independent Int values, and nothing here
                // keeps them consistent with one another.
                rcmd.Parameters.Add("@lngCurTaxPeriodWM", SqlDbType.Int).Value = vobjEmployee.lngCurTaxPeriodWM;

                rcmd.Parameters.Add("@lngCurTaxAtWM", SqlDbType.Int).Value = vobjEmployee.lngCurTaxAtWM;

                rcmd.Parameters.Add("@lngLastPayWM", SqlDbType.Int).Value = vobjEmployee.lngLastPayWM;

                rcmd.Parameters.Add("@lngLastTaxWM", SqlDbType.Int).Value = vobjEmployee.lngLastTaxWM;

                rcmd.Parameters.Add("@lngLastPayStatus", SqlDbType.Int).Value = vobjEmployee.lngLastPayStatus;

                rcmd.Parameters.Add("@blnSSPAllowed", SqlDbType.Bit).Value = vobjEmployee.blnSSPAllowed;

                rcmd.Parameters.Add("@dtmSSPStartDate", SqlDbType.DateTime).Value = vobjEmployee.dtmSSPStartDate;

                rcmd.Parameters.Add("@lngSSPQualifyingDays", SqlDbType.Int).Value = vobjEmployee.lngSSPQualifyingDays;

                rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = vobjEmployee.blnHolidayHours;

                rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vobjEmployee.dblHolsAllowance;

                rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = vobjEmployee.dblHolsTaken;

                rcmd.Parameters.Add("@dblHolidayGPPer", SqlDbType.Float).Value = vobjEmployee.dblHolidayGPPer;

                rcmd.Parameters.Add("@blnPensWks", SqlDbType.Bit).Value = vobjEmployee.blnPensWks;

                rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = vobjEmployee.dblP45GP;

                rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = vobjEmployee.dblP45Tax;

                rcmd.Parameters.Add("@blnPaid", SqlDbType.Bit).Value = vobjEmployee.blnPaid;

                rcmd.Parameters.Add("@blnIR35", SqlDbType.Bit).Value = vobjEmployee.blnIR35;

                // @strNotes keeps the NText type used in the row overload. A null notes string
                // becomes '' just like the NVarChar members.
                if (vobjEmployee.strNotes == null)
                {
                    rcmd.Parameters.Add("@strNotes", SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNotes", SqlDbType.NText).Value = vobjEmployee.strNotes;
                }

                // blnLocked, dtmLockedDate and strLockedBy are forwarded as they stand. Only
                // strLockedBy gets a null check, because it is the only string of the three.
                rcmd.Parameters.Add("@blnLocked", SqlDbType.Bit).Value = vobjEmployee.blnLocked;

                rcmd.Parameters.Add("@dtmLockedDate", SqlDbType.DateTime).Value = vobjEmployee.dtmLockedDate;

                if (vobjEmployee.strLockedBy == null)
                {
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strLockedBy", SqlDbType.NVarChar).Value = vobjEmployee.strLockedBy;
                }

                // Creation and modification dates come from the object unchanged. This method does
                // not fill in the current time for either one.
                rcmd.Parameters.Add("@dtmCreationDate", SqlDbType.DateTime).Value = vobjEmployee.dtmCreationDate;

                rcmd.Parameters.Add("@dtmModificationDate", SqlDbType.DateTime).Value = vobjEmployee.dtmModificationDate;

                rcmd.Parameters.Add("@lngStartPayWM", SqlDbType.Int).Value = vobjEmployee.lngStartPayWM;

                rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = vobjEmployee.dblSalary;

                if (vobjEmployee.strIRPRNumber == null)
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.NVarChar).Value = vobjEmployee.strIRPRNumber;
                }

                rcmd.Parameters.Add("@lngNoWeeksSSP", SqlDbType.Int).Value = vobjEmployee.lngNoWeeksSSP;

                rcmd.Parameters.Add("@dtmLastPIWDate", SqlDbType.DateTime).Value = vobjEmployee.dtmLastPIWDate;

                rcmd.Parameters.Add("@blnHolCreditsChanged", SqlDbType.Bit).Value = vobjEmployee.blnHolCreditsChanged;

                rcmd.Parameters.Add("@blnHolDaysChanged", SqlDbType.Bit).Value = vobjEmployee.blnHolDaysChanged;

                rcmd.Parameters.Add("@blnRecalcHolCredits", SqlDbType.Bit).Value = vobjEmployee.blnRecalcHolCredits;

                // The BF/CF credit members travel as six separate Float parameters, and no balance
                // is worked out here.
                rcmd.Parameters.Add("@dblBFHolidayCreditsAccrued", SqlDbType.Float).Value = vobjEmployee.dblBFHolidayCreditsAccrued;

                rcmd.Parameters.Add("@dblCFHolidayCreditsAccrued", SqlDbType.Float).Value = vobjEmployee.dblCFHolidayCreditsAccrued;

                rcmd.Parameters.Add("@dblBFHolidayCreditsTaken", SqlDbType.Float).Value = vobjEmployee.dblBFHolidayCreditsTaken;

                rcmd.Parameters.Add("@dblCFHolidayCreditsTaken", SqlDbType.Float).Value = vobjEmployee.dblCFHolidayCreditsTaken;

                rcmd.Parameters.Add("@dblBFHolidayCreditsAdjustment", SqlDbType.Float).Value = vobjEmployee.dblBFHolidayCreditsAdjustment;

                rcmd.Parameters.Add("@dblCFHolidayCreditsAdjustment", SqlDbType.Float).Value = vobjEmployee.dblCFHolidayCreditsAdjustment;

                rcmd.Parameters.Add("@dtmStudentLoanStartDate", SqlDbType.DateTime).Value = vobjEmployee.dtmStudentLoanStartDate;

                rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vobjEmployee.lngFKLUPayFrequency;

                rcmd.Parameters.Add("@lngCityEmployeeCode", SqlDbType.Int).Value = vobjEmployee.lngCityEmployeeCode;

                rcmd.Parameters.Add("@blnP14P60Printed", SqlDbType.Bit).Value = vobjEmployee.blnP14P60Printed;

                rcmd.Parameters.Add("@blnIRRemittancePrinted", SqlDbType.Bit).Value = vobjEmployee.blnIRRemittancePrinted;

                rcmd.Parameters.Add("@blnP60Printed", SqlDbType.Bit).Value = vobjEmployee.blnP60Printed;

                if (vobjEmployee.strEmailPassword == null)
                {
                    rcmd.Parameters.Add("@strEmailPassword", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailPassword", SqlDbType.NVarChar).Value = vobjEmployee.strEmailPassword;
                }

                rcmd.Parameters.Add("@lngPaymentType", SqlDbType.Int).Value = vobjEmployee.lngPaymentType;

                rcmd.Parameters.Add("@blnFurtherPaymentToBeMade", SqlDbType.Bit).Value = vobjEmployee.blnFurtherPaymentToBeMade;

                rcmd.Parameters.Add("@blnP38Sdeclaration", SqlDbType.Bit).Value = vobjEmployee.blnP38Sdeclaration;

                rcmd.Parameters.Add("@dtmP45EnteredDate", SqlDbType.DateTime).Value = vobjEmployee.dtmP45EnteredDate;

                // Each submission group keeps its id, status and error as separate strings, each
                // with its own null check. Any mix of null and filled members is sent as a mix of
                // '' and text.
                if (vobjEmployee.strP451CorrelationID == null)
                {
                    rcmd.Parameters.Add("@strP451CorrelationID", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP451CorrelationID", SqlDbType.NVarChar).Value = vobjEmployee.strP451CorrelationID;
                }

                if (vobjEmployee.strP451Status == null)
                {
                    rcmd.Parameters.Add("@strP451Status", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP451Status", SqlDbType.NVarChar).Value = vobjEmployee.strP451Status;
                }

                rcmd.Parameters.Add("@blnWNUDue", SqlDbType.Bit).Value = vobjEmployee.blnWNUDue;

                if (vobjEmployee.strWNUCorrelationID == null)
                {
                    rcmd.Parameters.Add("@strWNUCorrelationID", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWNUCorrelationID", SqlDbType.NVarChar).Value = vobjEmployee.strWNUCorrelationID;
                }

                if (vobjEmployee.strWNUStatus == null)
                {
                    rcmd.Parameters.Add("@strWNUStatus", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWNUStatus", SqlDbType.NVarChar).Value = vobjEmployee.strWNUStatus;
                }

                // The five user-defined flags are Bit parameters copied directly from the object.
                rcmd.Parameters.Add("@blnUserDefinedFlag1", SqlDbType.Bit).Value = vobjEmployee.blnUserDefinedFlag1;

                rcmd.Parameters.Add("@blnUserDefinedFlag2", SqlDbType.Bit).Value = vobjEmployee.blnUserDefinedFlag2;

                rcmd.Parameters.Add("@blnUserDefinedFlag3", SqlDbType.Bit).Value = vobjEmployee.blnUserDefinedFlag3;

                rcmd.Parameters.Add("@blnUserDefinedFlag4", SqlDbType.Bit).Value = vobjEmployee.blnUserDefinedFlag4;

                rcmd.Parameters.Add("@blnUserDefinedFlag5", SqlDbType.Bit).Value = vobjEmployee.blnUserDefinedFlag5;

                if (vobjEmployee.strNewTaxCode == null)
                {
                    rcmd.Parameters.Add("@strNewTaxCode", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNewTaxCode", SqlDbType.NVarChar).Value = vobjEmployee.strNewTaxCode;
                }

                rcmd.Parameters.Add("@blnNewTaxCodeTaxBasis", SqlDbType.Bit).Value = vobjEmployee.blnNewTaxCodeTaxBasis;

                rcmd.Parameters.Add("@dtmNewTaxCodeEffectiveDate", SqlDbType.DateTime).Value = vobjEmployee.dtmNewTaxCodeEffectiveDate;

                rcmd.Parameters.Add("@dtmSLoanStopDate", SqlDbType.DateTime).Value = vobjEmployee.dtmSLoanStopDate;

                if (vobjEmployee.strP451Error == null)
                {
                    rcmd.Parameters.Add("@strP451Error", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP451Error", SqlDbType.NVarChar).Value = vobjEmployee.strP451Error;
                }

                if (vobjEmployee.strWNUError == null)
                {
                    rcmd.Parameters.Add("@strWNUError", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strWNUError", SqlDbType.NVarChar).Value = vobjEmployee.strWNUError;
                }

                if (vobjEmployee.strOldStaffNo == null)
                {
                    rcmd.Parameters.Add("@strOldStaffNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strOldStaffNo", SqlDbType.NVarChar).Value = vobjEmployee.strOldStaffNo;
                }

                // @dblSubContractorUTR stays a Float here as well. The object's value, not a 0d
                // default, is what reaches the procedure.
                rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = vobjEmployee.dblSubContractorUTR;

                if (vobjEmployee.strTradingName == null)
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.NVarChar).Value = vobjEmployee.strTradingName;
                }

                if (vobjEmployee.strCompanyRegistrationNumber == null)
                {
                    rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.NVarChar).Value = vobjEmployee.strCompanyRegistrationNumber;
                }

                if (vobjEmployee.strSubcontractorVerificationNumber == null)
                {
                    rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.NVarChar).Value = vobjEmployee.strSubcontractorVerificationNumber;
                }

                // @lngTaxTreatment and, a little further on, @lngBusinessType are plain Int
                // copies, with no check against any list of allowed values.
                rcmd.Parameters.Add("@lngTaxTreatment", SqlDbType.Int).Value = vobjEmployee.lngTaxTreatment;

                if (vobjEmployee.strCISCorrelationID == null)
                {
                    rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.NVarChar).Value = vobjEmployee.strCISCorrelationID;
                }

                if (vobjEmployee.strCISStatus == null)
                {
                    rcmd.Parameters.Add("@strCISStatus", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISStatus", SqlDbType.NVarChar).Value = vobjEmployee.strCISStatus;
                }

                if (vobjEmployee.strCISError == null)
                {
                    rcmd.Parameters.Add("@strCISError", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCISError", SqlDbType.NVarChar).Value = vobjEmployee.strCISError;
                }

                rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = vobjEmployee.lngBusinessType;

                rcmd.Parameters.Add("@dblPartnershipUTR", SqlDbType.Float).Value = vobjEmployee.dblPartnershipUTR;

                if (vobjEmployee.strPartnershipName == null)
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.NVarChar).Value = vobjEmployee.strPartnershipName;
                }

                rcmd.Parameters.Add("@blnP6Details", SqlDbType.Bit).Value = vobjEmployee.blnP6Details;

                rcmd.Parameters.Add("@blnSubcontractor", SqlDbType.Bit).Value = vobjEmployee.blnSubcontractor;

                if (vobjEmployee.strHRVerificatioNo == null)
                {
                    rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.NVarChar).Value = vobjEmployee.strHRVerificatioNo;
                }

                rcmd.Parameters.Add("@dtmP453Received", SqlDbType.DateTime).Value = vobjEmployee.dtmP453Received;

                rcmd.Parameters.Add("@dtmP46Received", SqlDbType.DateTime).Value = vobjEmployee.dtmP46Received;

                rcmd.Parameters.Add("@blnSpouseBereaved", SqlDbType.Bit).Value = vobjEmployee.blnSpouseBereaved;

                // @strP46PenCorrId, @strP46PenStatus, @strP46PenError and @strID use VarChar in
                // both overloads. Changing the SqlDbType in only one overload would make the two
                // send different types for the same name.
                if (vobjEmployee.strP46PenCorrId == null)
                {
                    rcmd.Parameters.Add("@strP46PenCorrId", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP46PenCorrId", SqlDbType.VarChar).Value = vobjEmployee.strP46PenCorrId;
                }

                if (vobjEmployee.strP46PenStatus == null)
                {
                    rcmd.Parameters.Add("@strP46PenStatus", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP46PenStatus", SqlDbType.VarChar).Value = vobjEmployee.strP46PenStatus;
                }

                if (vobjEmployee.strP46PenError == null)
                {
                    rcmd.Parameters.Add("@strP46PenError", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strP46PenError", SqlDbType.VarChar).Value = vobjEmployee.strP46PenError;
                }

                rcmd.Parameters.Add("@blnResetHolidayCredits", SqlDbType.Bit).Value = vobjEmployee.blnResetHolidayCredits;

                rcmd.Parameters.Add("@dtmTUPE", SqlDbType.DateTime).Value = vobjEmployee.dtmTUPE;

                if (vobjEmployee.strPhoneNumber2 == null)
                {
                    rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.NVarChar).Value = vobjEmployee.strPhoneNumber2;
                }

                rcmd.Parameters.Add("@blnApprentice", SqlDbType.Bit).Value = vobjEmployee.blnApprentice;

                rcmd.Parameters.Add("@dtmEffectiveDateOfCurrentTaxCode", SqlDbType.DateTime).Value = vobjEmployee.dtmEffectiveDateOfCurrentTaxCode;

                rcmd.Parameters.Add("@blnMigrationDone", SqlDbType.Bit).Value = vobjEmployee.blnMigrationDone;

                if (vobjEmployee.strOldIRPRNo == null)
                {
                    rcmd.Parameters.Add("@strOldIRPRNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strOldIRPRNo", SqlDbType.NVarChar).Value = vobjEmployee.strOldIRPRNo;
                }

                if (vobjEmployee.strPassportNo == null)
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.NVarChar).Value = vobjEmployee.strPassportNo;
                }

                if (vobjEmployee.strForeignCountry == null)
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.NVarChar).Value = vobjEmployee.strForeignCountry;
                }

                rcmd.Parameters.Add("@blnIrregularPayment", SqlDbType.Bit).Value = vobjEmployee.blnIrregularPayment;

                // @strNormalHoursWorked and @strNVRStatus stay NChar, matching the row overload,
                // and null still maps to ''.
                if (vobjEmployee.strNormalHoursWorked == null)
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.NChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.NChar).Value = vobjEmployee.strNormalHoursWorked;
                }

                rcmd.Parameters.Add("@blnFPSSubmitted", SqlDbType.Bit).Value = vobjEmployee.blnFPSSubmitted;

                rcmd.Parameters.Add("@dtmLongTermSicknessenddate", SqlDbType.DateTime).Value = vobjEmployee.dtmLongTermSicknessenddate;

                rcmd.Parameters.Add("@dtmWorkerPostponeDate", SqlDbType.DateTime).Value = vobjEmployee.dtmWorkerPostponeDate;

                rcmd.Parameters.Add("@dtmJobholderOptOut", SqlDbType.DateTime).Value = vobjEmployee.dtmJobholderOptOut;

                rcmd.Parameters.Add("@dtmOptInEnrolment", SqlDbType.DateTime).Value = vobjEmployee.dtmOptInEnrolment;

                if (vobjEmployee.strNVRCorrID == null)
                {
                    rcmd.Parameters.Add("@strNVRCorrID", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNVRCorrID", SqlDbType.NVarChar).Value = vobjEmployee.strNVRCorrID;
                }

                if (vobjEmployee.strNVRStatus == null)
                {
                    rcmd.Parameters.Add("@strNVRStatus", SqlDbType.NChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strNVRStatus", SqlDbType.NChar).Value = vobjEmployee.strNVRStatus;
                }

                rcmd.Parameters.Add("@blnCasualWorker", SqlDbType.Bit).Value = vobjEmployee.blnCasualWorker;

                // From here to the end, the only null-checked members are the strings
                // @strOptoutRef, @strVATNumber, @strAutoEnrolmentNotes and @strID. Every other
                // value is copied directly.
                rcmd.Parameters.Add("@lngAECategory", SqlDbType.Int).Value = vobjEmployee.lngAECategory;

                rcmd.Parameters.Add("@lngFKLUPensionSchemeType", SqlDbType.Int).Value = vobjEmployee.lngFKLUPensionSchemeType;

                rcmd.Parameters.Add("@blnExludedFromAE", SqlDbType.Bit).Value = vobjEmployee.blnExludedFromAE;

                rcmd.Parameters.Add("@blnEmpInQualifyingSchemePriorToStaging", SqlDbType.Bit).Value = vobjEmployee.blnEmpInQualifyingSchemePriorToStaging;

                rcmd.Parameters.Add("@dblEYUTaxablePay", SqlDbType.Float).Value = vobjEmployee.dblEYUTaxablePay;

                rcmd.Parameters.Add("@dtmAssessAfterOptIn", SqlDbType.DateTime).Value = vobjEmployee.dtmAssessAfterOptIn;

                rcmd.Parameters.Add("@blnEJTriggeredDuringQualifyingPension", SqlDbType.Bit).Value = vobjEmployee.blnEJTriggeredDuringQualifyingPension;

                rcmd.Parameters.Add("@dtmEmpPostponementEndDate", SqlDbType.DateTime).Value = vobjEmployee.dtmEmpPostponementEndDate;

                rcmd.Parameters.Add("@dtmDateEmpLastOptedOut", SqlDbType.DateTime).Value = vobjEmployee.dtmDateEmpLastOptedOut;

                rcmd.Parameters.Add("@dtmDateEmpCeasedContribs", SqlDbType.DateTime).Value = vobjEmployee.dtmDateEmpCeasedContribs;

                rcmd.Parameters.Add("@blnAlreadyInQualifyingScheme", SqlDbType.Bit).Value = vobjEmployee.blnAlreadyInQualifyingScheme;

                rcmd.Parameters.Add("@blnActiveAEPension", SqlDbType.Bit).Value = vobjEmployee.blnActiveAEPension;

                rcmd.Parameters.Add("@blnImpracticalToReportWork", SqlDbType.Bit).Value = vobjEmployee.blnImpracticalToReportWork;

                if (vobjEmployee.strOptoutRef == null)
                {
                    rcmd.Parameters.Add("@strOptoutRef", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strOptoutRef", SqlDbType.NVarChar).Value = vobjEmployee.strOptoutRef;
                }

                rcmd.Parameters.Add("@blnOldPayrollIDUnknown", SqlDbType.Bit).Value = vobjEmployee.blnOldPayrollIDUnknown;

                rcmd.Parameters.Add("@dtmEJPostponementDate", SqlDbType.DateTime).Value = vobjEmployee.dtmEJPostponementDate;

                rcmd.Parameters.Add("@blnQualTransferToAE", SqlDbType.Bit).Value = vobjEmployee.blnQualTransferToAE;

                rcmd.Parameters.Add("@blnPostponementLetterReceived", SqlDbType.Bit).Value = vobjEmployee.blnPostponementLetterReceived;

                rcmd.Parameters.Add("@blnPensionProviderNotifiedLeaver", SqlDbType.Bit).Value = vobjEmployee.blnPensionProviderNotifiedLeaver;

                rcmd.Parameters.Add("@dtmContractualEnrolment", SqlDbType.DateTime).Value = vobjEmployee.dtmContractualEnrolment;

                rcmd.Parameters.Add("@lngNOWPensionRecordType", SqlDbType.Int).Value = vobjEmployee.lngNOWPensionRecordType;

                rcmd.Parameters.Add("@lngRetirementAge", SqlDbType.Int).Value = vobjEmployee.lngRetirementAge;

                rcmd.Parameters.Add("@dtmAESchemeJoinDate", SqlDbType.DateTime).Value = vobjEmployee.dtmAESchemeJoinDate;

                rcmd.Parameters.Add("@dtmAEEmployeeEligibleDate", SqlDbType.DateTime).Value = vobjEmployee.dtmAEEmployeeEligibleDate;

                rcmd.Parameters.Add("@dblQualifyingEarnings", SqlDbType.Float).Value = vobjEmployee.dblQualifyingEarnings;

                rcmd.Parameters.Add("@dtmCategorisationDate", SqlDbType.DateTime).Value = vobjEmployee.dtmCategorisationDate;

                if (vobjEmployee.strVATNumber == null)
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.NVarChar).Value = vobjEmployee.strVATNumber;
                }

                rcmd.Parameters.Add("@dtmDateSetToLeft", SqlDbType.DateTime).Value = vobjEmployee.dtmDateSetToLeft;

                // @lngWPKEmployee goes in as Int while @lngWFKPortalRegistration goes in as BigInt
                // further down, the same split as in the row overload.
                rcmd.Parameters.Add("@lngWPKEmployee", SqlDbType.Int).Value = vobjEmployee.lngWPKEmployee;

                rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoAEScheme", SqlDbType.DateTime).Value = vobjEmployee.dtmBFAlreadyPayingIntoAEScheme;

                rcmd.Parameters.Add("@dtmBFAlreadyPayingIntoQualifyingScheme", SqlDbType.DateTime).Value = vobjEmployee.dtmBFAlreadyPayingIntoQualifyingScheme;

                rcmd.Parameters.Add("@dblAlreadyPaidEEPension", SqlDbType.Float).Value = vobjEmployee.dblAlreadyPaidEEPension;

                rcmd.Parameters.Add("@dblAlreadyPaidERPension", SqlDbType.Float).Value = vobjEmployee.dblAlreadyPaidERPension;

                rcmd.Parameters.Add("@dblAlreadyPaidAVCPension", SqlDbType.Float).Value = vobjEmployee.dblAlreadyPaidAVCPension;

                // The lngenm members are copied as Int with no cast or validation; whatever the
                // object holds for them is forwarded.
                rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vobjEmployee.lngenmPortalRowStatus;

                rcmd.Parameters.Add("@dtmEnrolWorkersSubmissionSent", SqlDbType.DateTime).Value = vobjEmployee.dtmEnrolWorkersSubmissionSent;

                rcmd.Parameters.Add("@lngenmStudentLoanPlanType", SqlDbType.Int).Value = vobjEmployee.lngenmStudentLoanPlanType;

                rcmd.Parameters.Add("@dtmApprenticeshipEndDate", SqlDbType.DateTime).Value = vobjEmployee.dtmApprenticeshipEndDate;

                rcmd.Parameters.Add("@lngenm3YearReenromentStatus", SqlDbType.Int).Value = vobjEmployee.lngenm3YearReenromentStatus;

                rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = vobjEmployee.lngWFKCompany;

                // @strAutoEnrolmentNotes is NText here too, and null becomes ''.
                if (vobjEmployee.strAutoEnrolmentNotes == null)
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentNotes", SqlDbType.NText).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAutoEnrolmentNotes", SqlDbType.NText).Value = vobjEmployee.strAutoEnrolmentNotes;
                }

                rcmd.Parameters.Add("@blnNoPostponement", SqlDbType.Bit).Value = vobjEmployee.blnNoPostponement;

                // @lngWFKPortalRegistration is declared BigInt, so values above the Int range can
                // travel. Here the object's value is used directly, with no 0 default.
                rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = vobjEmployee.lngWFKPortalRegistration;

                rcmd.Parameters.Add("@blnLeaverSubmittedToPensionSync", SqlDbType.Bit).Value = vobjEmployee.blnLeaverSubmittedToPensionSync;

                rcmd.Parameters.Add("@lngFKPensionSyncTransactionWhereLeaverSubmitted", SqlDbType.Int).Value = vobjEmployee.lngFKPensionSyncTransactionWhereLeaverSubmitted;

                rcmd.Parameters.Add("@lngPeriodAEAssessWorkersTurnedOn", SqlDbType.Int).Value = vobjEmployee.lngPeriodAEAssessWorkersTurnedOn;

                rcmd.Parameters.Add("@lngOptOutViaAPI", SqlDbType.Int).Value = vobjEmployee.lngOptOutViaAPI;

                rcmd.Parameters.Add("@dblTaxableBenefitsYTD", SqlDbType.Float).Value = vobjEmployee.dblTaxableBenefitsYTD;

                rcmd.Parameters.Add("@dtmDateAEAssessWorkersTurnedOn", SqlDbType.DateTime).Value = vobjEmployee.dtmDateAEAssessWorkersTurnedOn;

                rcmd.Parameters.Add("@lngFKEmployeePreviousYear", SqlDbType.Int).Value = vobjEmployee.lngFKEmployeePreviousYear;

                rcmd.Parameters.Add("@lngFKPayrollGroup", SqlDbType.Int).Value = vobjEmployee.lngFKPayrollGroup;

                // @strID is again the final parameter, so both overloads end the collection with
                // the same name and type.
                if (vobjEmployee.strID == null)
                {
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vobjEmployee.strID;
                }


            }
            catch (SqlException cSQLExcep)
            {
                // Catch order and behaviour match the row overload: SqlException comes first, as
                // C# requires, and is rethrown with its type unchanged.
                bRes = false;
                throw (cSQLExcep);
            }
            catch (Exception cexp)
            {
                // Other failures, such as a NullReferenceException from a null vobjEmployee or
                // rcmd, are rethrown here.
                bRes = false;
                throw (cexp);
            }
            // This is returned only after every parameter has been added, so the value is true
            // whenever the method returns normally.
            return bRes;
        }
        #endregion


       
        #endregion
    }
}
