/*
 * Defines an in-memory DataSet table of employee records. It has a table type that declares the
 * columns and their limits, and a row type whose properties read and write those columns with
 * static types. InitClass adds 93 columns in a fixed order, then sets the key, null and length
 * rules. The table's NewRowFromBuilder override makes every row a tblPortalEmployeeRow, and each
 * row caches its owning table to reach the column objects. Change and delete notifications run
 * through the base DataTable first and then the typed events. GetTypedTableSchema describes the
 * table for XML schema users and adds the DataSet schema to a schema set only when no matching
 * copy is already there.
 */
#pragma warning disable 1591

namespace IxneRex.Datasets.Standard {

    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class dstPortalEmployee : global::System.Data.DataSet {

        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        public partial class tblPortalEmployeeDataTable : global::System.Data.TypedTableBase<tblPortalEmployeeRow> {

            /// <summary>
            /// Creates the table's 93 columns and sets their rules. The column fields filled here
            /// are what the row properties reach through the table, so this has to run before any
            /// row is read or written. Columns are added in the order listed, which fixes each
            /// column's ordinal position. Moving an Add call therefore changes the ordinals that
            /// positional access such as a row's item array depends on.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            private void InitClass() {
                // Every column uses MappingType.Element, so in XML each value is written as a
                // child element rather than an attribute; the null expression means no value is
                // computed from other columns.
                this.columnlngWPKPortalEmployee = new global::System.Data.DataColumn("lngWPKPortalEmployee", typeof(long), null, global::System.Data.MappingType.Element);
                // Adding to base.Columns registers the column with the table; the same object
                // stays in a field so the row properties can reach it without a lookup by name.
                base.Columns.Add(this.columnlngWPKPortalEmployee);
                this.columnlngPKEmployee = new global::System.Data.DataColumn("lngPKEmployee", typeof(long), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngPKEmployee);
                this.columnlngWFKCompany = new global::System.Data.DataColumn("lngWFKCompany", typeof(long), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKCompany);
                this.columnlngFKCompany = new global::System.Data.DataColumn("lngFKCompany", typeof(long), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKCompany);
                // lngFKBankAccount and the lngFK… columns after it are typed int, while
                // lngWPKPortalEmployee, lngPKEmployee, lngWFKCompany and lngFKCompany above are
                // long; a DataRow converts assigned values to the column type, so a value outside
                // the int range cannot be stored in these.
                this.columnlngFKBankAccount = new global::System.Data.DataColumn("lngFKBankAccount", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKBankAccount);
                this.columnlngFKDivision = new global::System.Data.DataColumn("lngFKDivision", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKDivision);
                this.columnlngFKDepartment = new global::System.Data.DataColumn("lngFKDepartment", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKDepartment);
                this.columnlngFKLocation = new global::System.Data.DataColumn("lngFKLocation", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLocation);
                this.columnlngFKLUTitle = new global::System.Data.DataColumn("lngFKLUTitle", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUTitle);
                this.columnlngFKLUNICode = new global::System.Data.DataColumn("lngFKLUNICode", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUNICode);
                this.columnlngFKLUPayrollStatus = new global::System.Data.DataColumn("lngFKLUPayrollStatus", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUPayrollStatus);
                this.columnlngFKLUPaymentMethod = new global::System.Data.DataColumn("lngFKLUPaymentMethod", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUPaymentMethod);
                // Every one of the 27 string columns, starting with strStaffNo, receives a
                // MaxLength further down; until then a DataColumn has no length limit.
                this.columnstrStaffNo = new global::System.Data.DataColumn("strStaffNo", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrStaffNo);
                this.columnstrSurname = new global::System.Data.DataColumn("strSurname", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrSurname);
                this.columnstrForenames = new global::System.Data.DataColumn("strForenames", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrForenames);
                this.columnlngGender = new global::System.Data.DataColumn("lngGender", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngGender);
                this.columnstrEmailAddress = new global::System.Data.DataColumn("strEmailAddress", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrEmailAddress);
                this.columnstrAddress1 = new global::System.Data.DataColumn("strAddress1", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrAddress1);
                this.columnstrAddress2 = new global::System.Data.DataColumn("strAddress2", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrAddress2);
                this.columnstrAddress3 = new global::System.Data.DataColumn("strAddress3", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrAddress3);
                this.columnstrAddress4 = new global::System.Data.DataColumn("strAddress4", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrAddress4);
                this.columnstrPostcode = new global::System.Data.DataColumn("strPostcode", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPostcode);
                this.columnstrPhoneNumber = new global::System.Data.DataColumn("strPhoneNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPhoneNumber);
                this.columnlngMaritalStatus = new global::System.Data.DataColumn("lngMaritalStatus", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngMaritalStatus);
                // No DateTimeMode is set on dtmDOB or any other DateTime column, so each keeps the
                // DataColumn default of UnspecifiedLocal.
                this.columndtmDOB = new global::System.Data.DataColumn("dtmDOB", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmDOB);
                this.columndtmJoinDate = new global::System.Data.DataColumn("dtmJoinDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmJoinDate);
                this.columndtmLeaveDate = new global::System.Data.DataColumn("dtmLeaveDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmLeaveDate);
                this.columnblnDirector = new global::System.Data.DataColumn("blnDirector", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnDirector);
                this.columndtmDirectorDate = new global::System.Data.DataColumn("dtmDirectorDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmDirectorDate);
                this.columnblnApplyDirectorNIRules = new global::System.Data.DataColumn("blnApplyDirectorNIRules", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnApplyDirectorNIRules);
                this.columnstrCurTaxCode = new global::System.Data.DataColumn("strCurTaxCode", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCurTaxCode);
                this.columnblnCumulativeTaxBasis = new global::System.Data.DataColumn("blnCumulativeTaxBasis", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnCumulativeTaxBasis);
                this.columnstrNINumber = new global::System.Data.DataColumn("strNINumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrNINumber);
                // The dbl columns, including dblSubContractorUTR and dblPartnershipUTR further
                // down, hold double values, so those two are stored as numbers rather than as
                // text.
                this.columndblPayRate = new global::System.Data.DataColumn("dblPayRate", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblPayRate);
                this.columnblnSalaried = new global::System.Data.DataColumn("blnSalaried", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnSalaried);
                this.columndtmPayDate = new global::System.Data.DataColumn("dtmPayDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmPayDate);
                this.columndblStdHours = new global::System.Data.DataColumn("dblStdHours", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblStdHours);
                this.columnblnStudentLoan = new global::System.Data.DataColumn("blnStudentLoan", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnStudentLoan);
                this.columnblnHolidayHours = new global::System.Data.DataColumn("blnHolidayHours", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnHolidayHours);
                this.columndblHolsAllowance = new global::System.Data.DataColumn("dblHolsAllowance", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblHolsAllowance);
                this.columndblHolsTaken = new global::System.Data.DataColumn("dblHolsTaken", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblHolsTaken);
                this.columndblP45GP = new global::System.Data.DataColumn("dblP45GP", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblP45GP);
                this.columndblP45Tax = new global::System.Data.DataColumn("dblP45Tax", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblP45Tax);
                this.columndblSalary = new global::System.Data.DataColumn("dblSalary", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblSalary);
                this.columnstrIRPRNumber = new global::System.Data.DataColumn("strIRPRNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrIRPRNumber);
                this.columnlngFKLUPayFrequency = new global::System.Data.DataColumn("lngFKLUPayFrequency", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUPayFrequency);
                this.columndblSubContractorUTR = new global::System.Data.DataColumn("dblSubContractorUTR", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblSubContractorUTR);
                this.columnstrTradingName = new global::System.Data.DataColumn("strTradingName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrTradingName);
                this.columnstrCompanyRegistrationNumber = new global::System.Data.DataColumn("strCompanyRegistrationNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCompanyRegistrationNumber);
                this.columnstrSubcontractorVerificationNumber = new global::System.Data.DataColumn("strSubcontractorVerificationNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrSubcontractorVerificationNumber);
                this.columnlngTaxTreatment = new global::System.Data.DataColumn("lngTaxTreatment", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngTaxTreatment);
                this.columnstrCISCorrelationID = new global::System.Data.DataColumn("strCISCorrelationID", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCISCorrelationID);
                this.columnstrCISStatus = new global::System.Data.DataColumn("strCISStatus", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCISStatus);
                this.columnstrCISError = new global::System.Data.DataColumn("strCISError", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCISError);
                this.columnlngBusinessType = new global::System.Data.DataColumn("lngBusinessType", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngBusinessType);
                this.columndblPartnershipUTR = new global::System.Data.DataColumn("dblPartnershipUTR", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblPartnershipUTR);
                this.columnstrPartnershipName = new global::System.Data.DataColumn("strPartnershipName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPartnershipName);
                this.columnblnSubcontractor = new global::System.Data.DataColumn("blnSubcontractor", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnSubcontractor);
                this.columnstrHRVerificatioNo = new global::System.Data.DataColumn("strHRVerificatioNo", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrHRVerificatioNo);
                this.columnstrPhoneNumber2 = new global::System.Data.DataColumn("strPhoneNumber2", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPhoneNumber2);
                this.columnstrPassportNo = new global::System.Data.DataColumn("strPassportNo", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPassportNo);
                this.columnstrForeignCountry = new global::System.Data.DataColumn("strForeignCountry", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrForeignCountry);
                this.columnblnIrregularPayment = new global::System.Data.DataColumn("blnIrregularPayment", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnIrregularPayment);
                this.columnstrNormalHoursWorked = new global::System.Data.DataColumn("strNormalHoursWorked", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrNormalHoursWorked);
                this.columndtmWorkerPostponeDate = new global::System.Data.DataColumn("dtmWorkerPostponeDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmWorkerPostponeDate);
                this.columndtmJobholderOptOut = new global::System.Data.DataColumn("dtmJobholderOptOut", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmJobholderOptOut);
                this.columndtmOptInEnrolment = new global::System.Data.DataColumn("dtmOptInEnrolment", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmOptInEnrolment);
                this.columnlngAECategory = new global::System.Data.DataColumn("lngAECategory", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngAECategory);
                this.columnlngFKLUPensionSchemeType = new global::System.Data.DataColumn("lngFKLUPensionSchemeType", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLUPensionSchemeType);
                this.columnblnExludedFromAE = new global::System.Data.DataColumn("blnExludedFromAE", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnExludedFromAE);
                this.columnblnEmpInQualifyingSchemePriorToStaging = new global::System.Data.DataColumn("blnEmpInQualifyingSchemePriorToStaging", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnEmpInQualifyingSchemePriorToStaging);
                this.columnblnEJTriggeredDuringQualifyingPension = new global::System.Data.DataColumn("blnEJTriggeredDuringQualifyingPension", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnEJTriggeredDuringQualifyingPension);
                this.columndtmEmpPostponementEndDate = new global::System.Data.DataColumn("dtmEmpPostponementEndDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmEmpPostponementEndDate);
                this.columndtmDateEmpLastOptedOut = new global::System.Data.DataColumn("dtmDateEmpLastOptedOut", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmDateEmpLastOptedOut);
                this.columndtmDateEmpCeasedContribs = new global::System.Data.DataColumn("dtmDateEmpCeasedContribs", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmDateEmpCeasedContribs);
                this.columnblnAlreadyInQualifyingScheme = new global::System.Data.DataColumn("blnAlreadyInQualifyingScheme", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnAlreadyInQualifyingScheme);
                this.columnblnActiveAEPension = new global::System.Data.DataColumn("blnActiveAEPension", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnActiveAEPension);
                this.columnstrOptoutRef = new global::System.Data.DataColumn("strOptoutRef", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrOptoutRef);
                this.columnblnOldPayrollIDUnknown = new global::System.Data.DataColumn("blnOldPayrollIDUnknown", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnOldPayrollIDUnknown);
                this.columndtmEJPostponementDate = new global::System.Data.DataColumn("dtmEJPostponementDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmEJPostponementDate);
                this.columnblnPostponementLetterReceived = new global::System.Data.DataColumn("blnPostponementLetterReceived", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnPostponementLetterReceived);
                this.columnlngFKAEGroup = new global::System.Data.DataColumn("lngFKAEGroup", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKAEGroup);
                this.columnlngFKPaymentSource = new global::System.Data.DataColumn("lngFKPaymentSource", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKPaymentSource);
                this.columndtmContractualEnrolment = new global::System.Data.DataColumn("dtmContractualEnrolment", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmContractualEnrolment);
                this.columnlngNOWPensionRecordType = new global::System.Data.DataColumn("lngNOWPensionRecordType", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngNOWPensionRecordType);
                this.columnlngRetirementAge = new global::System.Data.DataColumn("lngRetirementAge", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngRetirementAge);
                this.columndtmAESchemeJoinDate = new global::System.Data.DataColumn("dtmAESchemeJoinDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmAESchemeJoinDate);
                this.columndtmAEEmployeeEligibleDate = new global::System.Data.DataColumn("dtmAEEmployeeEligibleDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmAEEmployeeEligibleDate);
                this.columndblQualifyingEarnings = new global::System.Data.DataColumn("dblQualifyingEarnings", typeof(double), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndblQualifyingEarnings);
                this.columndtmCategorisationDate = new global::System.Data.DataColumn("dtmCategorisationDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmCategorisationDate);
                this.columnstrVATNumber = new global::System.Data.DataColumn("strVATNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrVATNumber);
                this.columnlngenmPortalRowStatus = new global::System.Data.DataColumn("lngenmPortalRowStatus", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmPortalRowStatus);
                this.columnlngWFKPortalRegistration = new global::System.Data.DataColumn("lngWFKPortalRegistration", typeof(long), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKPortalRegistration);
                // lngWPKPortalEmployee numbers new rows itself: with seed -1 and step -1, the
                // first three rows created get -1, -2 and -3. Values made in memory are therefore
                // negative and cannot coincide with positive values loaded into the column.
                this.columnlngWPKPortalEmployee.AutoIncrement = true;
                this.columnlngWPKPortalEmployee.AutoIncrementSeed = -1;
                this.columnlngWPKPortalEmployee.AutoIncrementStep = -1;
                // The key may never be DBNull. Because it is also ReadOnly, its value cannot be
                // changed through the row once the row is in the table, even through the
                // lngWPKPortalEmployee setter.
                this.columnlngWPKPortalEmployee.AllowDBNull = false;
                this.columnlngWPKPortalEmployee.ReadOnly = true;
                // lngFKBankAccount is one of three columns that refuse DBNull, with the key and
                // lngWFKPortalRegistration; adding a new row without a value here throws
                // NoNullAllowedException.
                this.columnlngFKBankAccount.AllowDBNull = false;
                // MaxLength counts characters; assigning a longer string to one of these columns
                // throws an exception instead of truncating the value.
                this.columnstrStaffNo.MaxLength = 20;
                this.columnstrSurname.MaxLength = 50;
                this.columnstrForenames.MaxLength = 50;
                this.columnstrEmailAddress.MaxLength = 255;
                this.columnstrAddress1.MaxLength = 50;
                this.columnstrAddress2.MaxLength = 50;
                this.columnstrAddress3.MaxLength = 50;
                this.columnstrAddress4.MaxLength = 50;
                // For example, strPostcode takes at most 9 characters: a 9-character value is
                // accepted and a 10-character one throws when it is assigned.
                this.columnstrPostcode.MaxLength = 9;
                this.columnstrPhoneNumber.MaxLength = 20;
                this.columnstrCurTaxCode.MaxLength = 8;
                this.columnstrNINumber.MaxLength = 9;
                this.columnstrIRPRNumber.MaxLength = 35;
                this.columnstrTradingName.MaxLength = 56;
                this.columnstrCompanyRegistrationNumber.MaxLength = 8;
                this.columnstrSubcontractorVerificationNumber.MaxLength = 13;
                this.columnstrCISCorrelationID.MaxLength = 32;
                // strCISStatus holds a single character and strNormalHoursWorked below holds two,
                // the tightest limits in the table.
                this.columnstrCISStatus.MaxLength = 1;
                this.columnstrCISError.MaxLength = 250;
                this.columnstrPartnershipName.MaxLength = 56;
                this.columnstrHRVerificatioNo.MaxLength = 13;
                this.columnstrPhoneNumber2.MaxLength = 20;
                this.columnstrPassportNo.MaxLength = 35;
                this.columnstrForeignCountry.MaxLength = 35;
                this.columnstrNormalHoursWorked.MaxLength = 2;
                this.columnstrOptoutRef.MaxLength = 20;
                this.columnstrVATNumber.MaxLength = 12;
                // lngWFKPortalRegistration is the third non-null column, so every row added must
                // carry it too; unlike the key, it gets no automatic value.
                this.columnlngWFKPortalRegistration.AllowDBNull = false;
            }

            /// <summary>
            /// Returns a new detached row of the typed class. NewRow builds it through the
            /// NewRowFromBuilder override below, which is why the cast succeeds. The row joins the
            /// table only when it is added to Rows, and the non-null rules from InitClass are
            /// checked at that point.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public tblPortalEmployeeRow NewtblPortalEmployeeRow() {
                return ((tblPortalEmployeeRow)(this.NewRow()));
            }

            /// <summary>
            /// DataTable calls this whenever it needs a row object, for NewRow as well as for rows
            /// loaded into the table, so every row here is a tblPortalEmployeeRow.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new tblPortalEmployeeRow(builder);
            }

            /// <summary>
            /// Reports the row class to the base DataTable; it must name the same type that
            /// NewRowFromBuilder creates.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Type GetRowType() {
                return typeof(tblPortalEmployeeRow);
            }

            /// <summary>
            /// Each of the four overrides below follows one pattern. The base method raises the
            /// standard DataTable event first. Then, if anyone has subscribed, the matching typed
            /// event fires with the row already cast to tblPortalEmployeeRow.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                // With no subscribers the typed event is null, and only the base event is raised.
                if ((this.tblPortalEmployeeRowChanged != null)) {
                    // The typed event argument carries the cast row and e.Action, so a handler
                    // sees the same action the base event reported.
                    this.tblPortalEmployeeRowChanged(this, new tblPortalEmployeeRowChangeEvent(((tblPortalEmployeeRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Changing fires before the new value is stored; an exception thrown by a base or
            /// typed handler propagates out of the assignment or EndEdit that caused it.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.tblPortalEmployeeRowChanging != null)) {
                    this.tblPortalEmployeeRowChanging(this, new tblPortalEmployeeRowChangeEvent(((tblPortalEmployeeRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Deleted fires after the row has been deleted or removed, so reading its current
            /// values there throws DeletedRowInaccessibleException; handlers that need the row's
            /// data should use the Deleting event.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.tblPortalEmployeeRowDeleted != null)) {
                    this.tblPortalEmployeeRowDeleted(this, new tblPortalEmployeeRowChangeEvent(((tblPortalEmployeeRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Deleting fires while the row's values are still readable, before Delete or Remove
            /// takes effect.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.tblPortalEmployeeRowDeleting != null)) {
                    this.tblPortalEmployeeRowDeleting(this, new tblPortalEmployeeRowChangeEvent(((tblPortalEmployeeRow)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Removes the row from the collection outright, which equals Delete followed by
            /// AcceptChanges on that row. No deleted-row change is kept for a later database
            /// update, but the deleting and deleted events above still fire.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public void RemovetblPortalEmployeeRow(tblPortalEmployeeRow row) {
                this.Rows.Remove(row);
            }

            /// <summary>
            /// Builds the XML schema type that describes this table when it is serialized on its
            /// own, and makes sure the containing DataSet's schema is present in xs. The returned
            /// type declares no columns itself; it refers to the DataSet schema through two fixed
            /// attributes.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedTableSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
                global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
                global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
                // A separate DataSet instance supplies the namespace and the full schema; its
                // table is never filled.
                dstPortalEmployee ds = new dstPortalEmployee();
                // First particle: any number of elements from the XML Schema namespace, validated
                // laxly, which leaves room for an inline schema ahead of the data.
                global::System.Xml.Schema.XmlSchemaAny any1 = new global::System.Xml.Schema.XmlSchemaAny();
                any1.Namespace = "http://www.w3.org/2001/XMLSchema";
                // MinOccurs 0 with MaxOccurs set to decimal.MaxValue is how this object model
                // expresses an unbounded count.
                any1.MinOccurs = new decimal(0);
                any1.MaxOccurs = decimal.MaxValue;
                any1.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any1);
                // Second particle: exactly one element from the DiffGram namespace, since
                // MinOccurs is 1 and MaxOccurs keeps its default of 1; the table's rows are
                // carried in that DiffGram element.
                global::System.Xml.Schema.XmlSchemaAny any2 = new global::System.Xml.Schema.XmlSchemaAny();
                any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1";
                any2.MinOccurs = new decimal(1);
                any2.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any2);
                // Two fixed attributes record the DataSet namespace and the table class name, so a
                // reader of the schema can tell which typed table it describes.
                global::System.Xml.Schema.XmlSchemaAttribute attribute1 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute1.Name = "namespace";
                // The fixed value is read from the DataSet instance, so it follows whatever
                // namespace that class sets.
                attribute1.FixedValue = ds.Namespace;
                type.Attributes.Add(attribute1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute2 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute2.Name = "tableTypeName";
                attribute2.FixedValue = "tblPortalEmployeeDataTable";
                type.Attributes.Add(attribute2);
                type.Particle = sequence;
                // GetSchemaSerializable gives the DataSet schema that must end up in xs; the block
                // below only decides whether a matching copy is already there.
                global::System.Xml.Schema.XmlSchema dsSchema = ds.GetSchemaSerializable();
                // A comparison is needed only when xs already holds a schema for the same target
                // namespace; otherwise the schema is added directly below.
                if (xs.Contains(dsSchema.TargetNamespace)) {
                    // s1 holds the DataSet schema written once, and s2 is reused for each
                    // candidate schema in turn.
                    global::System.IO.MemoryStream s1 = new global::System.IO.MemoryStream();
                    global::System.IO.MemoryStream s2 = new global::System.IO.MemoryStream();
                    try {
                        global::System.Xml.Schema.XmlSchema schema = null;
                        // The DataSet schema is serialized once before the loop, since it does not
                        // change from one candidate to the next.
                        dsSchema.Write(s1);
                        // Walks every schema registered under the target namespace; the first one
                        // judged equal ends the method without adding anything, so repeated calls
                        // with the same xs do not add the schema again.
                        for (global::System.Collections.IEnumerator schemas = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator(); schemas.MoveNext(); ) {
                            schema = ((global::System.Xml.Schema.XmlSchema)(schemas.Current));
                            // SetLength(0) clears the previous candidate's bytes so that s2 holds
                            // only the current one.
                            s2.SetLength(0);
                            schema.Write(s2);
                            // Lengths are compared first as a cheap filter; only outputs of the
                            // same length get the byte scan.
                            if ((s1.Length == s2.Length)) {
                                // Both streams are rewound because writing left each of them at
                                // its end.
                                s1.Position = 0;
                                s2.Position = 0;
                                // The loop body is empty; all the work is in the condition, which
                                // reads one byte from each stream per pass and stops at the first
                                // unequal pair or when s1 is exhausted.
                                for (; ((s1.Position != s1.Length) 
                                            && (s1.ReadByte() == s2.ReadByte())); ) {
                                    ;
                                }
                                // A match is judged by s1 having been read to its end; for
                                // example, two 500-byte outputs that agree on every byte leave
                                // s1.Position at 500, and the method returns type.
                                if ((s1.Position == s1.Length)) {
                                    return type;
                                }
                            }
                        }
                    }
                    finally {
                        // The streams are closed whether the method returns early on a match,
                        // finishes the loop or throws while writing.
                        if ((s1 != null)) {
                            s1.Close();
                        }
                        if ((s2 != null)) {
                            s2.Close();
                        }
                    }
                }
                // Reached when no schema for the namespace exists or no candidate matched, so the
                // DataSet schema is added once in that case.
                xs.Add(dsSchema);
                return type;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        public partial class tblPortalEmployeeRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The owning table is cast once in the constructor, so each property reaches its
            /// column object through a typed field instead of casting Table every time.
            /// </summary>
            private tblPortalEmployeeDataTable tabletblPortalEmployee;

            /// <summary>
            /// Internal, so rows come only from the table's NewRowFromBuilder; the base constructor
            /// ties the row to its table through the builder, which is why Table is already set in
            /// the body.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            internal tblPortalEmployeeRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // The cast holds because only tblPortalEmployeeDataTable creates these rows.
                this.tabletblPortalEmployee = ((tblPortalEmployeeDataTable)(this.Table));
            }
            
            /// <summary>
            /// Key accessor with no DBNull check: the column refuses DBNull and is filled by
            /// auto-increment, so the getter casts directly. The setter writes through the DataRow
            /// indexer, where the column's ReadOnly flag rejects changes once the row is in the
            /// table.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public long lngWPKPortalEmployee {
                get {
                    // If the row has been deleted, the indexer throws
                    // DeletedRowInaccessibleException before the cast is reached.
                    return ((long)(this[this.tabletblPortalEmployee.lngWPKPortalEmployeeColumn]));
                }
                set {
                    this[this.tabletblPortalEmployee.lngWPKPortalEmployeeColumn] = value;
                }
            }

            /// <summary>
            /// Reading a column that allows DBNull: the indexer returns DBNull.Value when nothing
            /// is stored, and the cast to long throws InvalidCastException. The catch turns that
            /// into a StrongTypingException naming the column and table. For example, a row made by
            /// NewRow and never given lngPKEmployee throws here, so callers that may meet missing
            /// values must test for DBNull first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public long lngPKEmployee {
                get {
                    try {
                        // The indexer reads the default row version, which during an edit is the
                        // proposed value rather than the stored one.
                        return ((long)(this[this.tabletblPortalEmployee.lngPKEmployeeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        // The caught InvalidCastException is kept as the inner exception, so the
                        // cause stays visible to whoever handles the StrongTypingException.
                        throw new global::System.Data.StrongTypingException("The value for column \'lngPKEmployee\' in table \'tblPortalEmployee\' is DBNull.", e);
                    }
                }
                set {
                    // Assigning stores the long as a boxed value; this property offers no way to
                    // set the column back to DBNull.
                    this[this.tabletblPortalEmployee.lngPKEmployeeColumn] = value;
                }
            }
            
            /// <summary>
            /// Same DBNull handling as lngPKEmployee: a missing lngWFKCompany value surfaces as a
            /// StrongTypingException from the getter, while the setter stores any long directly.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public long lngWFKCompany {
                get {
                    try {
                        return ((long)(this[this.tabletblPortalEmployee.lngWFKCompanyColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'lngWFKCompany\' in table \'tblPortalEmployee\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tabletblPortalEmployee.lngWFKCompanyColumn] = value;
                }
            }
        }
    }
}

#pragma warning restore 1591
