#pragma warning disable 1591

namespace IXVENOR.Datasets.Extended {
    
    
    public partial class dstxPortalEmployee : global::System.Data.DataSet {

        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        public partial class vwPortalEmployeeDataTable : global::System.Data.TypedTableBase<vwPortalEmployeeRow> {
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            private void InitClass() {
                this.columnlngWPKEmployee = new global::System.Data.DataColumn("lngWPKEmployee", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWPKEmployee);
                this.columnlngPKEmployee = new global::System.Data.DataColumn("lngPKEmployee", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngPKEmployee);
                this.columnlngWFKCompany = new global::System.Data.DataColumn("lngWFKCompany", typeof(long), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKCompany);
                this.columnlngFKCompany = new global::System.Data.DataColumn("lngFKCompany", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKCompany);
                this.columnlngFKBankAccount = new global::System.Data.DataColumn("lngFKBankAccount", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKBankAccount);
                this.columnlngFKDivision = new global::System.Data.DataColumn("lngFKDivision", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKDivision);
                this.columnlngFKDepartment = new global::System.Data.DataColumn("lngFKDepartment", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKDepartment);
                this.columnlngFKLocation = new global::System.Data.DataColumn("lngFKLocation", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngFKLocation);
                this.columnstrTitle = new global::System.Data.DataColumn("strTitle", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrTitle);
                this.columnstrNICode = new global::System.Data.DataColumn("strNICode", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrNICode);
                this.columnlngenmPayrollStatus = new global::System.Data.DataColumn("lngenmPayrollStatus", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmPayrollStatus);
                this.columnlngenmPaymentMethod = new global::System.Data.DataColumn("lngenmPaymentMethod", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmPaymentMethod);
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
                this.columndecPayRate = new global::System.Data.DataColumn("decPayRate", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecPayRate);
                this.columnblnSalaried = new global::System.Data.DataColumn("blnSalaried", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnSalaried);
                this.columndtmPayDate = new global::System.Data.DataColumn("dtmPayDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmPayDate);
                this.columndecStdHours = new global::System.Data.DataColumn("decStdHours", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecStdHours);
                this.columnblnStudentLoan = new global::System.Data.DataColumn("blnStudentLoan", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnStudentLoan);
                this.columnblnHolidayHours = new global::System.Data.DataColumn("blnHolidayHours", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnblnHolidayHours);
                this.columndecHolsAllowance = new global::System.Data.DataColumn("decHolsAllowance", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecHolsAllowance);
                this.columndecHolsTaken = new global::System.Data.DataColumn("decHolsTaken", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecHolsTaken);
                this.columndecP45GP = new global::System.Data.DataColumn("decP45GP", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecP45GP);
                this.columndecP45Tax = new global::System.Data.DataColumn("decP45Tax", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecP45Tax);
                this.columndecSalary = new global::System.Data.DataColumn("decSalary", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecSalary);
                this.columnstrIRPRNumber = new global::System.Data.DataColumn("strIRPRNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrIRPRNumber);
                this.columnlngenmPayFrequency = new global::System.Data.DataColumn("lngenmPayFrequency", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmPayFrequency);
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
                this.columndecQualifyingEarnings = new global::System.Data.DataColumn("decQualifyingEarnings", typeof(decimal), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndecQualifyingEarnings);
                this.columndtmCategorisationDate = new global::System.Data.DataColumn("dtmCategorisationDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmCategorisationDate);
                this.columnstrVATNumber = new global::System.Data.DataColumn("strVATNumber", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrVATNumber);
                this.columnlngenmRowState = new global::System.Data.DataColumn("lngenmRowState", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmRowState);
                this.columnlngenmRowSyncState = new global::System.Data.DataColumn("lngenmRowSyncState", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmRowSyncState);
                this.columnlngenmPortalRowStatus = new global::System.Data.DataColumn("lngenmPortalRowStatus", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmPortalRowStatus);
                this.columnlngWFKDivision = new global::System.Data.DataColumn("lngWFKDivision", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKDivision);
                this.columnlngWFKDepartment = new global::System.Data.DataColumn("lngWFKDepartment", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKDepartment);
                this.columnlngWFKLocation = new global::System.Data.DataColumn("lngWFKLocation", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKLocation);
                this.columndtmStudentLoanStartDate = new global::System.Data.DataColumn("dtmStudentLoanStartDate", typeof(global::System.DateTime), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columndtmStudentLoanStartDate);
                this.columnlngWFKPayrollGroup = new global::System.Data.DataColumn("lngWFKPayrollGroup", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngWFKPayrollGroup);
                this.columnlngenmStudentLoanPlanType = new global::System.Data.DataColumn("lngenmStudentLoanPlanType", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnlngenmStudentLoanPlanType);
                this.columnstrID = new global::System.Data.DataColumn("strID", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrID);
                this.columnstrCompanyId = new global::System.Data.DataColumn("strCompanyId", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrCompanyId);
                this.columnstrDivisionId = new global::System.Data.DataColumn("strDivisionId", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrDivisionId);
                this.columnstrDepartmentId = new global::System.Data.DataColumn("strDepartmentId", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrDepartmentId);
                this.columnstrLocationId = new global::System.Data.DataColumn("strLocationId", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrLocationId);
                this.columnstrPayrollGroupId = new global::System.Data.DataColumn("strPayrollGroupId", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnstrPayrollGroupId);
                this.Constraints.Add(new global::System.Data.UniqueConstraint("Constraint1", new global::System.Data.DataColumn[] {
                                this.columnlngPKEmployee}, true));
                this.columnlngPKEmployee.AllowDBNull = false;
                this.columnlngPKEmployee.Unique = true;
                this.columnlngWFKCompany.AllowDBNull = false;
                this.columnlngFKCompany.AllowDBNull = false;
                this.columnlngFKBankAccount.AllowDBNull = false;
                this.columnlngFKDivision.AllowDBNull = false;
                this.columnlngFKDepartment.AllowDBNull = false;
                this.columnlngFKLocation.AllowDBNull = false;
                this.columnstrTitle.MaxLength = 50;
                this.columnstrNICode.ReadOnly = true;
                this.columnstrNICode.MaxLength = 1;
                this.columnlngenmPayrollStatus.AllowDBNull = false;
                this.columnlngenmPaymentMethod.AllowDBNull = false;
                this.columnstrStaffNo.MaxLength = 20;
                this.columnstrSurname.MaxLength = 50;
                this.columnstrForenames.MaxLength = 50;
                this.columnstrEmailAddress.MaxLength = 255;
                this.columnstrAddress1.MaxLength = 50;
                this.columnstrAddress2.MaxLength = 50;
                this.columnstrAddress3.MaxLength = 50;
                this.columnstrAddress4.MaxLength = 50;
                this.columnstrPostcode.MaxLength = 9;
                this.columnstrPhoneNumber.MaxLength = 20;
                this.columnblnDirector.AllowDBNull = false;
                this.columnblnApplyDirectorNIRules.AllowDBNull = false;
                this.columnstrCurTaxCode.MaxLength = 8;
                this.columnblnCumulativeTaxBasis.AllowDBNull = false;
                this.columnstrNINumber.MaxLength = 9;
                this.columndecPayRate.ReadOnly = true;
                this.columnblnSalaried.AllowDBNull = false;
                this.columndecStdHours.ReadOnly = true;
                this.columnblnStudentLoan.AllowDBNull = false;
                this.columnblnHolidayHours.AllowDBNull = false;
                this.columndecHolsAllowance.ReadOnly = true;
                this.columndecHolsTaken.ReadOnly = true;
                this.columndecP45GP.ReadOnly = true;
                this.columndecP45Tax.ReadOnly = true;
                this.columndecSalary.ReadOnly = true;
                this.columnstrIRPRNumber.MaxLength = 35;
                this.columnlngenmPayFrequency.AllowDBNull = false;
                this.columnstrTradingName.MaxLength = 56;
                this.columnstrCompanyRegistrationNumber.MaxLength = 8;
                this.columnstrSubcontractorVerificationNumber.MaxLength = 13;
                this.columnstrCISCorrelationID.MaxLength = 32;
                this.columnstrCISStatus.MaxLength = 1;
                this.columnstrCISError.MaxLength = 250;
                this.columnstrPartnershipName.MaxLength = 56;
                this.columnblnSubcontractor.AllowDBNull = false;
                this.columnstrHRVerificatioNo.MaxLength = 13;
                this.columnstrPhoneNumber2.MaxLength = 20;
                this.columnstrPassportNo.AllowDBNull = false;
                this.columnstrPassportNo.MaxLength = 35;
                this.columnstrForeignCountry.AllowDBNull = false;
                this.columnstrForeignCountry.MaxLength = 35;
                this.columnblnIrregularPayment.AllowDBNull = false;
                this.columnstrNormalHoursWorked.AllowDBNull = false;
                this.columnstrNormalHoursWorked.MaxLength = 1;
                this.columndtmWorkerPostponeDate.AllowDBNull = false;
                this.columndtmJobholderOptOut.AllowDBNull = false;
                this.columndtmOptInEnrolment.AllowDBNull = false;
                this.columnlngAECategory.AllowDBNull = false;
                this.columnblnExludedFromAE.AllowDBNull = false;
                this.columnblnEmpInQualifyingSchemePriorToStaging.AllowDBNull = false;
                this.columnblnEJTriggeredDuringQualifyingPension.AllowDBNull = false;
                this.columndtmEmpPostponementEndDate.AllowDBNull = false;
                this.columndtmDateEmpLastOptedOut.AllowDBNull = false;
                this.columndtmDateEmpCeasedContribs.AllowDBNull = false;
                this.columnblnAlreadyInQualifyingScheme.AllowDBNull = false;
                this.columnblnActiveAEPension.AllowDBNull = false;
                this.columnstrOptoutRef.AllowDBNull = false;
                this.columnstrOptoutRef.MaxLength = 20;
                this.columnblnOldPayrollIDUnknown.AllowDBNull = false;
                this.columndtmEJPostponementDate.AllowDBNull = false;
                this.columnblnPostponementLetterReceived.AllowDBNull = false;
                this.columndtmContractualEnrolment.AllowDBNull = false;
                this.columnlngNOWPensionRecordType.AllowDBNull = false;
                this.columnlngRetirementAge.AllowDBNull = false;
                this.columndtmAESchemeJoinDate.AllowDBNull = false;
                this.columndtmAEEmployeeEligibleDate.AllowDBNull = false;
                this.columndecQualifyingEarnings.ReadOnly = true;
                this.columndtmCategorisationDate.AllowDBNull = false;
                this.columnstrVATNumber.AllowDBNull = false;
                this.columnstrVATNumber.MaxLength = 12;
                this.columnlngenmRowState.ReadOnly = true;
                this.columnlngenmRowSyncState.ReadOnly = true;
                this.columnlngenmPortalRowStatus.AllowDBNull = false;
                this.columnlngWFKDivision.ReadOnly = true;
                this.columnlngWFKDepartment.ReadOnly = true;
                this.columnlngWFKLocation.ReadOnly = true;
                this.columnlngenmStudentLoanPlanType.AllowDBNull = false;
                this.columnstrID.MaxLength = 36;
                this.columnstrCompanyId.MaxLength = 36;
                this.columnstrDivisionId.MaxLength = 36;
                this.columnstrDepartmentId.MaxLength = 36;
                this.columnstrLocationId.MaxLength = 36;
                this.columnstrPayrollGroupId.MaxLength = 36;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public vwPortalEmployeeRow NewvwPortalEmployeeRow() {
                return ((vwPortalEmployeeRow)(this.NewRow()));
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new vwPortalEmployeeRow(builder);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Type GetRowType() {
                return typeof(vwPortalEmployeeRow);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.vwPortalEmployeeRowChanged != null)) {
                    this.vwPortalEmployeeRowChanged(this, new vwPortalEmployeeRowChangeEvent(((vwPortalEmployeeRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.vwPortalEmployeeRowChanging != null)) {
                    this.vwPortalEmployeeRowChanging(this, new vwPortalEmployeeRowChangeEvent(((vwPortalEmployeeRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.vwPortalEmployeeRowDeleted != null)) {
                    this.vwPortalEmployeeRowDeleted(this, new vwPortalEmployeeRowChangeEvent(((vwPortalEmployeeRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.vwPortalEmployeeRowDeleting != null)) {
                    this.vwPortalEmployeeRowDeleting(this, new vwPortalEmployeeRowChangeEvent(((vwPortalEmployeeRow)(e.Row)), e.Action));
                }
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public void RemovevwPortalEmployeeRow(vwPortalEmployeeRow row) {
                this.Rows.Remove(row);
            }
        }
    }
}

#pragma warning restore 1591
