namespace IXVENOR.Datasets.Extended {
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    [global::System.Serializable()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema")]
    [global::System.Xml.Serialization.XmlRootAttribute("dstxPortalEmployee")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")]
    public partial class dstxPortalEmployee : global::System.Data.DataSet {
        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        [global::System.Serializable()]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        public partial class vwPortalEmployeeDataTable : global::System.Data.TypedTableBase<vwPortalEmployeeRow> {
            
            private global::System.Data.DataColumn columnlngWPKEmployee;
            
            private global::System.Data.DataColumn columnlngPKEmployee;
            
            private global::System.Data.DataColumn columnlngWFKCompany;
            
            private global::System.Data.DataColumn columnlngFKCompany;
            
            private global::System.Data.DataColumn columnlngFKBankAccount;
            
            private global::System.Data.DataColumn columnlngFKDivision;
            
            private global::System.Data.DataColumn columnlngFKDepartment;
            
            private global::System.Data.DataColumn columnlngFKLocation;
            
            private global::System.Data.DataColumn columnstrTitle;
            
            private global::System.Data.DataColumn columnstrNICode;
            
            private global::System.Data.DataColumn columnlngenmPayrollStatus;
            
            private global::System.Data.DataColumn columnlngenmPaymentMethod;
            
            private global::System.Data.DataColumn columnstrStaffNo;
            
            private global::System.Data.DataColumn columnstrSurname;
            
            private global::System.Data.DataColumn columnstrForenames;
            
            private global::System.Data.DataColumn columnlngGender;
            
            private global::System.Data.DataColumn columnstrEmailAddress;
            
            private global::System.Data.DataColumn columnstrAddress1;
            
            private global::System.Data.DataColumn columnstrAddress2;
            
            private global::System.Data.DataColumn columnstrAddress3;
            
            private global::System.Data.DataColumn columnstrAddress4;
            
            private global::System.Data.DataColumn columnstrPostcode;
            
            private global::System.Data.DataColumn columnstrPhoneNumber;
            
            private global::System.Data.DataColumn columnlngMaritalStatus;
            
            private global::System.Data.DataColumn columndtmDOB;
            
            private global::System.Data.DataColumn columndtmJoinDate;
            
            private global::System.Data.DataColumn columndtmLeaveDate;
            
            private global::System.Data.DataColumn columnblnDirector;
            
            private global::System.Data.DataColumn columndtmDirectorDate;
            
            private global::System.Data.DataColumn columnblnApplyDirectorNIRules;
            
            private global::System.Data.DataColumn columnstrCurTaxCode;
            
            private global::System.Data.DataColumn columnblnCumulativeTaxBasis;
            
            private global::System.Data.DataColumn columnstrNINumber;
            
            private global::System.Data.DataColumn columndecPayRate;
            
            private global::System.Data.DataColumn columnblnSalaried;
            
            private global::System.Data.DataColumn columndtmPayDate;
            
            private global::System.Data.DataColumn columndecStdHours;
            
            private global::System.Data.DataColumn columnblnStudentLoan;
            
            private global::System.Data.DataColumn columnblnHolidayHours;
            
            private global::System.Data.DataColumn columndecHolsAllowance;
            
            private global::System.Data.DataColumn columndecHolsTaken;
            
            private global::System.Data.DataColumn columndecP45GP;
            
            private global::System.Data.DataColumn columndecP45Tax;
            
            private global::System.Data.DataColumn columndecSalary;
            
            private global::System.Data.DataColumn columnstrIRPRNumber;
            
            private global::System.Data.DataColumn columnlngenmPayFrequency;
            
            private global::System.Data.DataColumn columndblSubContractorUTR;
            
            private global::System.Data.DataColumn columnstrTradingName;
            
            private global::System.Data.DataColumn columnstrCompanyRegistrationNumber;

            private global::System.Data.DataColumn columnstrSubcontractorVerificationNumber;

            private global::System.Data.DataColumn columnlngTaxTreatment;

            private global::System.Data.DataColumn columnstrCISCorrelationID;

            private global::System.Data.DataColumn columnstrCISStatus;

            private global::System.Data.DataColumn columnstrCISError;

            private global::System.Data.DataColumn columnlngBusinessType;

            private global::System.Data.DataColumn columndblPartnershipUTR;

            private global::System.Data.DataColumn columnstrPartnershipName;

            private global::System.Data.DataColumn columnblnSubcontractor;

            private global::System.Data.DataColumn columnstrHRVerificatioNo;

            private global::System.Data.DataColumn columnstrPhoneNumber2;

            private global::System.Data.DataColumn columnstrPassportNo;

            private global::System.Data.DataColumn columnstrForeignCountry;

            private global::System.Data.DataColumn columnblnIrregularPayment;

            private global::System.Data.DataColumn columnstrNormalHoursWorked;

            private global::System.Data.DataColumn columndtmWorkerPostponeDate;

            private global::System.Data.DataColumn columndtmJobholderOptOut;

            private global::System.Data.DataColumn columndtmOptInEnrolment;

            private global::System.Data.DataColumn columnlngAECategory;

            private global::System.Data.DataColumn columnblnExludedFromAE;

            private global::System.Data.DataColumn columnblnEmpInQualifyingSchemePriorToStaging;

            private global::System.Data.DataColumn columnblnEJTriggeredDuringQualifyingPension;

            private global::System.Data.DataColumn columndtmEmpPostponementEndDate;

            private global::System.Data.DataColumn columndtmDateEmpLastOptedOut;

            private global::System.Data.DataColumn columndtmDateEmpCeasedContribs;

            private global::System.Data.DataColumn columnblnAlreadyInQualifyingScheme;

            private global::System.Data.DataColumn columnblnActiveAEPension;

            private global::System.Data.DataColumn columnstrOptoutRef;

            private global::System.Data.DataColumn columnblnOldPayrollIDUnknown;

            private global::System.Data.DataColumn columndtmEJPostponementDate;

            private global::System.Data.DataColumn columnblnPostponementLetterReceived;

            private global::System.Data.DataColumn columndtmContractualEnrolment;

            private global::System.Data.DataColumn columnlngNOWPensionRecordType;

            private global::System.Data.DataColumn columnlngRetirementAge;

            private global::System.Data.DataColumn columndtmAESchemeJoinDate;

            private global::System.Data.DataColumn columndtmAEEmployeeEligibleDate;

            private global::System.Data.DataColumn columndecQualifyingEarnings;

            private global::System.Data.DataColumn columndtmCategorisationDate;

            private global::System.Data.DataColumn columnstrVATNumber;
            
            private global::System.Data.DataColumn columnlngenmRowState;
            
            private global::System.Data.DataColumn columnlngenmRowSyncState;
            
            private global::System.Data.DataColumn columnlngenmPortalRowStatus;
            
            private global::System.Data.DataColumn columnlngWFKDivision;
            
            private global::System.Data.DataColumn columnlngWFKDepartment;
            
            private global::System.Data.DataColumn columnlngWFKLocation;
            
            private global::System.Data.DataColumn columndtmStudentLoanStartDate;
            
            private global::System.Data.DataColumn columnlngWFKPayrollGroup;
            
            private global::System.Data.DataColumn columnlngenmStudentLoanPlanType;
            
            private global::System.Data.DataColumn columnstrID;
            
            private global::System.Data.DataColumn columnstrCompanyId;
            
            private global::System.Data.DataColumn columnstrDivisionId;
            
            private global::System.Data.DataColumn columnstrDepartmentId;
            
            private global::System.Data.DataColumn columnstrLocationId;
            
            private global::System.Data.DataColumn columnstrPayrollGroupId;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public vwPortalEmployeeRow AddvwPortalEmployeeRow(int lngWPKEmployee, int lngPKEmployee, long lngWFKCompany, int lngFKCompany, int lngFKBankAccount, int lngFKDivision, int lngFKDepartment, int lngFKLocation, string strTitle, string strNICode, int lngenmPayrollStatus, int lngenmPaymentMethod, string strStaffNo, string strSurname, string strForenames, int lngGender, string strEmailAddress, string strAddress1, string strAddress2, string strAddress3, string strAddress4, string strPostcode, string strPhoneNumber, int lngMaritalStatus, System.DateTime dtmDOB, System.DateTime dtmJoinDate, System.DateTime dtmLeaveDate, bool blnDirector, System.DateTime dtmDirectorDate, bool blnApplyDirectorNIRules, string strCurTaxCode, bool blnCumulativeTaxBasis, string strNINumber, decimal decPayRate, bool blnSalaried, System.DateTime dtmPayDate, decimal decStdHours, bool blnStudentLoan, bool blnHolidayHours, decimal decHolsAllowance, decimal decHolsTaken, decimal decP45GP, decimal decP45Tax, decimal decSalary, string strIRPRNumber, int lngenmPayFrequency, double dblSubContractorUTR, string strTradingName, string strCompanyRegistrationNumber, string strSubcontractorVerificationNumber, int lngTaxTreatment, string strCISCorrelationID, string strCISStatus, string strCISError, int lngBusinessType, double dblPartnershipUTR, string strPartnershipName, bool blnSubcontractor, string strHRVerificatioNo, string strPhoneNumber2, string strPassportNo, string strForeignCountry, bool blnIrregularPayment, string strNormalHoursWorked, System.DateTime dtmWorkerPostponeDate, System.DateTime dtmJobholderOptOut, System.DateTime dtmOptInEnrolment, int lngAECategory, bool blnExludedFromAE, bool blnEmpInQualifyingSchemePriorToStaging, bool blnEJTriggeredDuringQualifyingPension, System.DateTime dtmEmpPostponementEndDate, System.DateTime dtmDateEmpLastOptedOut, System.DateTime dtmDateEmpCeasedContribs, bool blnAlreadyInQualifyingScheme, bool blnActiveAEPension, string strOptoutRef, bool blnOldPayrollIDUnknown, System.DateTime dtmEJPostponementDate, bool blnPostponementLetterReceived, System.DateTime dtmContractualEnrolment, int lngNOWPensionRecordType, int lngRetirementAge, System.DateTime dtmAESchemeJoinDate, System.DateTime dtmAEEmployeeEligibleDate, decimal decQualifyingEarnings, System.DateTime dtmCategorisationDate, string strVATNumber, int lngenmRowState, int lngenmRowSyncState, int lngenmPortalRowStatus, int lngWFKDivision, int lngWFKDepartment, int lngWFKLocation, System.DateTime dtmStudentLoanStartDate, int lngWFKPayrollGroup, int lngenmStudentLoanPlanType, string strID, string strCompanyId, string strDivisionId, string strDepartmentId, string strLocationId, string strPayrollGroupId) {
                vwPortalEmployeeRow rowvwPortalEmployeeRow = ((vwPortalEmployeeRow)(this.NewRow()));
                object[] columnValuesArray = new object[] {
                        lngWPKEmployee,
                        lngPKEmployee,
                        lngWFKCompany,
                        lngFKCompany,
                        lngFKBankAccount,
                        lngFKDivision,
                        lngFKDepartment,
                        lngFKLocation,
                        strTitle,
                        strNICode,
                        lngenmPayrollStatus,
                        lngenmPaymentMethod,
                        strStaffNo,
                        strSurname,
                        strForenames,
                        lngGender,
                        strEmailAddress,
                        strAddress1,
                        strAddress2,
                        strAddress3,
                        strAddress4,
                        strPostcode,
                        strPhoneNumber,
                        lngMaritalStatus,
                        dtmDOB,
                        dtmJoinDate,
                        dtmLeaveDate,
                        blnDirector,
                        dtmDirectorDate,
                        blnApplyDirectorNIRules,
                        strCurTaxCode,
                        blnCumulativeTaxBasis,
                        strNINumber,
                        decPayRate,
                        blnSalaried,
                        dtmPayDate,
                        decStdHours,
                        blnStudentLoan,
                        blnHolidayHours,
                        decHolsAllowance,
                        decHolsTaken,
                        decP45GP,
                        decP45Tax,
                        decSalary,
                        strIRPRNumber,
                        lngenmPayFrequency,
                        dblSubContractorUTR,
                        strTradingName,
                        strCompanyRegistrationNumber,
                        strSubcontractorVerificationNumber,
                        lngTaxTreatment,
                        strCISCorrelationID,
                        strCISStatus,
                        strCISError,
                        lngBusinessType,
                        dblPartnershipUTR,
                        strPartnershipName,
                        blnSubcontractor,
                        strHRVerificatioNo,
                        strPhoneNumber2,
                        strPassportNo,
                        strForeignCountry,
                        blnIrregularPayment,
                        strNormalHoursWorked,
                        dtmWorkerPostponeDate,
                        dtmJobholderOptOut,
                        dtmOptInEnrolment,
                        lngAECategory,
                        blnExludedFromAE,
                        blnEmpInQualifyingSchemePriorToStaging,
                        blnEJTriggeredDuringQualifyingPension,
                        dtmEmpPostponementEndDate,
                        dtmDateEmpLastOptedOut,
                        dtmDateEmpCeasedContribs,
                        blnAlreadyInQualifyingScheme,
                        blnActiveAEPension,
                        strOptoutRef,
                        blnOldPayrollIDUnknown,
                        dtmEJPostponementDate,
                        blnPostponementLetterReceived,
                        dtmContractualEnrolment,
                        lngNOWPensionRecordType,
                        lngRetirementAge,
                        dtmAESchemeJoinDate,
                        dtmAEEmployeeEligibleDate,
                        decQualifyingEarnings,
                        dtmCategorisationDate,
                        strVATNumber,
                        lngenmRowState,
                        lngenmRowSyncState,
                        lngenmPortalRowStatus,
                        lngWFKDivision,
                        lngWFKDepartment,
                        lngWFKLocation,
                        dtmStudentLoanStartDate,
                        lngWFKPayrollGroup,
                        lngenmStudentLoanPlanType,
                        strID,
                        strCompanyId,
                        strDivisionId,
                        strDepartmentId,
                        strLocationId,
                        strPayrollGroupId};
                rowvwPortalEmployeeRow.ItemArray = columnValuesArray;
                this.Rows.Add(rowvwPortalEmployeeRow);
                return rowvwPortalEmployeeRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public vwPortalEmployeeRow FindBylngPKEmployee(int lngPKEmployee) {
                return ((vwPortalEmployeeRow)(this.Rows.Find(new object[] {
                            lngPKEmployee})));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public override global::System.Data.DataTable Clone() {
                vwPortalEmployeeDataTable cln = ((vwPortalEmployeeDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Data.DataTable CreateInstance() {
                return new vwPortalEmployeeDataTable();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            internal void InitVars() {
                this.columnlngWPKEmployee = base.Columns["lngWPKEmployee"];
                this.columnlngPKEmployee = base.Columns["lngPKEmployee"];
                this.columnlngWFKCompany = base.Columns["lngWFKCompany"];
                this.columnlngFKCompany = base.Columns["lngFKCompany"];
                this.columnlngFKBankAccount = base.Columns["lngFKBankAccount"];
                this.columnlngFKDivision = base.Columns["lngFKDivision"];
                this.columnlngFKDepartment = base.Columns["lngFKDepartment"];
                this.columnlngFKLocation = base.Columns["lngFKLocation"];
                this.columnstrTitle = base.Columns["strTitle"];
                this.columnstrNICode = base.Columns["strNICode"];
                this.columnlngenmPayrollStatus = base.Columns["lngenmPayrollStatus"];
                this.columnlngenmPaymentMethod = base.Columns["lngenmPaymentMethod"];
                this.columnstrStaffNo = base.Columns["strStaffNo"];
                this.columnstrSurname = base.Columns["strSurname"];
                this.columnstrForenames = base.Columns["strForenames"];
                this.columnlngGender = base.Columns["lngGender"];
                this.columnstrEmailAddress = base.Columns["strEmailAddress"];
                this.columnstrAddress1 = base.Columns["strAddress1"];
                this.columnstrAddress2 = base.Columns["strAddress2"];
                this.columnstrAddress3 = base.Columns["strAddress3"];
                this.columnstrAddress4 = base.Columns["strAddress4"];
                this.columnstrPostcode = base.Columns["strPostcode"];
                this.columnstrPhoneNumber = base.Columns["strPhoneNumber"];
                this.columnlngMaritalStatus = base.Columns["lngMaritalStatus"];
                this.columndtmDOB = base.Columns["dtmDOB"];
                this.columndtmJoinDate = base.Columns["dtmJoinDate"];
                this.columndtmLeaveDate = base.Columns["dtmLeaveDate"];
                this.columnblnDirector = base.Columns["blnDirector"];
                this.columndtmDirectorDate = base.Columns["dtmDirectorDate"];
                this.columnblnApplyDirectorNIRules = base.Columns["blnApplyDirectorNIRules"];
                this.columnstrCurTaxCode = base.Columns["strCurTaxCode"];
                this.columnblnCumulativeTaxBasis = base.Columns["blnCumulativeTaxBasis"];
                this.columnstrNINumber = base.Columns["strNINumber"];
                this.columndecPayRate = base.Columns["decPayRate"];
                this.columnblnSalaried = base.Columns["blnSalaried"];
                this.columndtmPayDate = base.Columns["dtmPayDate"];
                this.columndecStdHours = base.Columns["decStdHours"];
                this.columnblnStudentLoan = base.Columns["blnStudentLoan"];
                this.columnblnHolidayHours = base.Columns["blnHolidayHours"];
                this.columndecHolsAllowance = base.Columns["decHolsAllowance"];
                this.columndecHolsTaken = base.Columns["decHolsTaken"];
                this.columndecP45GP = base.Columns["decP45GP"];
                this.columndecP45Tax = base.Columns["decP45Tax"];
                this.columndecSalary = base.Columns["decSalary"];
                this.columnstrIRPRNumber = base.Columns["strIRPRNumber"];
                this.columnlngenmPayFrequency = base.Columns["lngenmPayFrequency"];
                this.columndblSubContractorUTR = base.Columns["dblSubContractorUTR"];
                this.columnstrTradingName = base.Columns["strTradingName"];
                this.columnstrCompanyRegistrationNumber = base.Columns["strCompanyRegistrationNumber"];
                this.columnstrSubcontractorVerificationNumber = base.Columns["strSubcontractorVerificationNumber"];
                this.columnlngTaxTreatment = base.Columns["lngTaxTreatment"];
                this.columnstrCISCorrelationID = base.Columns["strCISCorrelationID"];
                this.columnstrCISStatus = base.Columns["strCISStatus"];
                this.columnstrCISError = base.Columns["strCISError"];
                this.columnlngBusinessType = base.Columns["lngBusinessType"];
                this.columndblPartnershipUTR = base.Columns["dblPartnershipUTR"];
                this.columnstrPartnershipName = base.Columns["strPartnershipName"];
                this.columnblnSubcontractor = base.Columns["blnSubcontractor"];
                this.columnstrHRVerificatioNo = base.Columns["strHRVerificatioNo"];
                this.columnstrPhoneNumber2 = base.Columns["strPhoneNumber2"];
                this.columnstrPassportNo = base.Columns["strPassportNo"];
                this.columnstrForeignCountry = base.Columns["strForeignCountry"];
                this.columnblnIrregularPayment = base.Columns["blnIrregularPayment"];
                this.columnstrNormalHoursWorked = base.Columns["strNormalHoursWorked"];
                this.columndtmWorkerPostponeDate = base.Columns["dtmWorkerPostponeDate"];
                this.columndtmJobholderOptOut = base.Columns["dtmJobholderOptOut"];
                this.columndtmOptInEnrolment = base.Columns["dtmOptInEnrolment"];
                this.columnlngAECategory = base.Columns["lngAECategory"];
                this.columnblnExludedFromAE = base.Columns["blnExludedFromAE"];
                this.columnblnEmpInQualifyingSchemePriorToStaging = base.Columns["blnEmpInQualifyingSchemePriorToStaging"];
                this.columnblnEJTriggeredDuringQualifyingPension = base.Columns["blnEJTriggeredDuringQualifyingPension"];
                this.columndtmEmpPostponementEndDate = base.Columns["dtmEmpPostponementEndDate"];
                this.columndtmDateEmpLastOptedOut = base.Columns["dtmDateEmpLastOptedOut"];
                this.columndtmDateEmpCeasedContribs = base.Columns["dtmDateEmpCeasedContribs"];
                this.columnblnAlreadyInQualifyingScheme = base.Columns["blnAlreadyInQualifyingScheme"];
                this.columnblnActiveAEPension = base.Columns["blnActiveAEPension"];
                this.columnstrOptoutRef = base.Columns["strOptoutRef"];
                this.columnblnOldPayrollIDUnknown = base.Columns["blnOldPayrollIDUnknown"];
                this.columndtmEJPostponementDate = base.Columns["dtmEJPostponementDate"];
                this.columnblnPostponementLetterReceived = base.Columns["blnPostponementLetterReceived"];
                this.columndtmContractualEnrolment = base.Columns["dtmContractualEnrolment"];
                this.columnlngNOWPensionRecordType = base.Columns["lngNOWPensionRecordType"];
                this.columnlngRetirementAge = base.Columns["lngRetirementAge"];
                this.columndtmAESchemeJoinDate = base.Columns["dtmAESchemeJoinDate"];
                this.columndtmAEEmployeeEligibleDate = base.Columns["dtmAEEmployeeEligibleDate"];
                this.columndecQualifyingEarnings = base.Columns["decQualifyingEarnings"];
                this.columndtmCategorisationDate = base.Columns["dtmCategorisationDate"];
                this.columnstrVATNumber = base.Columns["strVATNumber"];
                this.columnlngenmRowState = base.Columns["lngenmRowState"];
                this.columnlngenmRowSyncState = base.Columns["lngenmRowSyncState"];
                this.columnlngenmPortalRowStatus = base.Columns["lngenmPortalRowStatus"];
                this.columnlngWFKDivision = base.Columns["lngWFKDivision"];
                this.columnlngWFKDepartment = base.Columns["lngWFKDepartment"];
                this.columnlngWFKLocation = base.Columns["lngWFKLocation"];
                this.columndtmStudentLoanStartDate = base.Columns["dtmStudentLoanStartDate"];
                this.columnlngWFKPayrollGroup = base.Columns["lngWFKPayrollGroup"];
                this.columnlngenmStudentLoanPlanType = base.Columns["lngenmStudentLoanPlanType"];
                this.columnstrID = base.Columns["strID"];
                this.columnstrCompanyId = base.Columns["strCompanyId"];
                this.columnstrDivisionId = base.Columns["strDivisionId"];
                this.columnstrDepartmentId = base.Columns["strDepartmentId"];
                this.columnstrLocationId = base.Columns["strLocationId"];
                this.columnstrPayrollGroupId = base.Columns["strPayrollGroupId"];
            }
        }
    }
}

#pragma warning restore 1591
