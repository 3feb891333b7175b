namespace IxneRex.Datasets.Standard {
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class dstPortalEmployee : global::System.Data.DataSet {
        /// <summary>
        ///Represents the strongly named DataTable class.
        ///</summary>
        public partial class tblPortalEmployeeDataTable : global::System.Data.TypedTableBase<tblPortalEmployeeRow> {

            private global::System.Data.DataColumn columnlngWPKPortalEmployee;

            private global::System.Data.DataColumn columnlngPKEmployee;

            private global::System.Data.DataColumn columnlngWFKCompany;

            private global::System.Data.DataColumn columnlngFKCompany;

            private global::System.Data.DataColumn columnlngFKBankAccount;

            private global::System.Data.DataColumn columnlngFKDivision;

            private global::System.Data.DataColumn columnlngFKDepartment;

            private global::System.Data.DataColumn columnlngFKLocation;

            private global::System.Data.DataColumn columnlngFKLUTitle;

            private global::System.Data.DataColumn columnlngFKLUNICode;

            private global::System.Data.DataColumn columnlngFKLUPayrollStatus;

            private global::System.Data.DataColumn columnlngFKLUPaymentMethod;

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

            private global::System.Data.DataColumn columndblPayRate;

            private global::System.Data.DataColumn columnblnSalaried;

            private global::System.Data.DataColumn columndtmPayDate;

            private global::System.Data.DataColumn columndblStdHours;

            private global::System.Data.DataColumn columnblnStudentLoan;

            private global::System.Data.DataColumn columnblnHolidayHours;

            private global::System.Data.DataColumn columndblHolsAllowance;

            private global::System.Data.DataColumn columndblHolsTaken;

            private global::System.Data.DataColumn columndblP45GP;

            private global::System.Data.DataColumn columndblP45Tax;

            private global::System.Data.DataColumn columndblSalary;

            private global::System.Data.DataColumn columnstrIRPRNumber;

            private global::System.Data.DataColumn columnlngFKLUPayFrequency;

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

            private global::System.Data.DataColumn columnlngFKLUPensionSchemeType;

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

            private global::System.Data.DataColumn columnlngFKAEGroup;

            private global::System.Data.DataColumn columnlngFKPaymentSource;

            private global::System.Data.DataColumn columndtmContractualEnrolment;

            private global::System.Data.DataColumn columnlngNOWPensionRecordType;

            private global::System.Data.DataColumn columnlngRetirementAge;

            private global::System.Data.DataColumn columndtmAESchemeJoinDate;

            private global::System.Data.DataColumn columndtmAEEmployeeEligibleDate;

            private global::System.Data.DataColumn columndblQualifyingEarnings;

            private global::System.Data.DataColumn columndtmCategorisationDate;

            private global::System.Data.DataColumn columnstrVATNumber;

            private global::System.Data.DataColumn columnlngenmPortalRowStatus;

            private global::System.Data.DataColumn columnlngWFKPortalRegistration;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public tblPortalEmployeeRow AddtblPortalEmployeeRow(
                        long lngPKEmployee, 
                        long lngWFKCompany, 
                        long lngFKCompany, 
                        int lngFKBankAccount, 
                        int lngFKDivision, 
                        int lngFKDepartment, 
                        int lngFKLocation, 
                        int lngFKLUTitle, 
                        int lngFKLUNICode, 
                        int lngFKLUPayrollStatus, 
                        int lngFKLUPaymentMethod, 
                        string strStaffNo, 
                        string strSurname, 
                        string strForenames, 
                        int lngGender, 
                        string strEmailAddress, 
                        string strAddress1, 
                        string strAddress2, 
                        string strAddress3, 
                        string strAddress4, 
                        string strPostcode, 
                        string strPhoneNumber, 
                        int lngMaritalStatus, 
                        System.DateTime dtmDOB, 
                        System.DateTime dtmJoinDate, 
                        System.DateTime dtmLeaveDate, 
                        bool blnDirector, 
                        System.DateTime dtmDirectorDate, 
                        bool blnApplyDirectorNIRules, 
                        string strCurTaxCode, 
                        bool blnCumulativeTaxBasis, 
                        string strNINumber, 
                        double dblPayRate, 
                        bool blnSalaried, 
                        System.DateTime dtmPayDate, 
                        double dblStdHours, 
                        bool blnStudentLoan, 
                        bool blnHolidayHours, 
                        double dblHolsAllowance, 
                        double dblHolsTaken, 
                        double dblP45GP, 
                        double dblP45Tax, 
                        double dblSalary, 
                        string strIRPRNumber, 
                        int lngFKLUPayFrequency, 
                        double dblSubContractorUTR, 
                        string strTradingName, 
                        string strCompanyRegistrationNumber, 
                        string strSubcontractorVerificationNumber, 
                        int lngTaxTreatment, 
                        string strCISCorrelationID, 
                        string strCISStatus, 
                        string strCISError, 
                        int lngBusinessType, 
                        double dblPartnershipUTR, 
                        string strPartnershipName, 
                        bool blnSubcontractor, 
                        string strHRVerificatioNo, 
                        string strPhoneNumber2, 
                        string strPassportNo, 
                        string strForeignCountry, 
                        bool blnIrregularPayment, 
                        string strNormalHoursWorked, 
                        System.DateTime dtmWorkerPostponeDate, 
                        System.DateTime dtmJobholderOptOut, 
                        System.DateTime dtmOptInEnrolment, 
                        int lngAECategory, 
                        int lngFKLUPensionSchemeType, 
                        bool blnExludedFromAE, 
                        bool blnEmpInQualifyingSchemePriorToStaging, 
                        bool blnEJTriggeredDuringQualifyingPension, 
                        System.DateTime dtmEmpPostponementEndDate, 
                        System.DateTime dtmDateEmpLastOptedOut, 
                        System.DateTime dtmDateEmpCeasedContribs, 
                        bool blnAlreadyInQualifyingScheme, 
                        bool blnActiveAEPension, 
                        string strOptoutRef, 
                        bool blnOldPayrollIDUnknown, 
                        System.DateTime dtmEJPostponementDate, 
                        bool blnPostponementLetterReceived, 
                        int lngFKAEGroup, 
                        int lngFKPaymentSource, 
                        System.DateTime dtmContractualEnrolment, 
                        int lngNOWPensionRecordType, 
                        int lngRetirementAge, 
                        System.DateTime dtmAESchemeJoinDate, 
                        System.DateTime dtmAEEmployeeEligibleDate, 
                        double dblQualifyingEarnings, 
                        System.DateTime dtmCategorisationDate, 
                        string strVATNumber, 
                        int lngenmPortalRowStatus, 
                        long lngWFKPortalRegistration) {
                tblPortalEmployeeRow rowtblPortalEmployeeRow = ((tblPortalEmployeeRow)(this.NewRow()));
                object[] columnValuesArray = new object[] {
                        null,
                        lngPKEmployee,
                        lngWFKCompany,
                        lngFKCompany,
                        lngFKBankAccount,
                        lngFKDivision,
                        lngFKDepartment,
                        lngFKLocation,
                        lngFKLUTitle,
                        lngFKLUNICode,
                        lngFKLUPayrollStatus,
                        lngFKLUPaymentMethod,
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
                        dblPayRate,
                        blnSalaried,
                        dtmPayDate,
                        dblStdHours,
                        blnStudentLoan,
                        blnHolidayHours,
                        dblHolsAllowance,
                        dblHolsTaken,
                        dblP45GP,
                        dblP45Tax,
                        dblSalary,
                        strIRPRNumber,
                        lngFKLUPayFrequency,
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
                        lngFKLUPensionSchemeType,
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
                        lngFKAEGroup,
                        lngFKPaymentSource,
                        dtmContractualEnrolment,
                        lngNOWPensionRecordType,
                        lngRetirementAge,
                        dtmAESchemeJoinDate,
                        dtmAEEmployeeEligibleDate,
                        dblQualifyingEarnings,
                        dtmCategorisationDate,
                        strVATNumber,
                        lngenmPortalRowStatus,
                        lngWFKPortalRegistration};
                rowtblPortalEmployeeRow.ItemArray = columnValuesArray;
                this.Rows.Add(rowtblPortalEmployeeRow);
                return rowtblPortalEmployeeRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            public override global::System.Data.DataTable Clone() {
                tblPortalEmployeeDataTable cln = ((tblPortalEmployeeDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            protected override global::System.Data.DataTable CreateInstance() {
                return new tblPortalEmployeeDataTable();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
            internal void InitVars() {
                this.columnlngWPKPortalEmployee = base.Columns["lngWPKPortalEmployee"];
                this.columnlngPKEmployee = base.Columns["lngPKEmployee"];
                this.columnlngWFKCompany = base.Columns["lngWFKCompany"];
                this.columnlngFKCompany = base.Columns["lngFKCompany"];
                this.columnlngFKBankAccount = base.Columns["lngFKBankAccount"];
                this.columnlngFKDivision = base.Columns["lngFKDivision"];
                this.columnlngFKDepartment = base.Columns["lngFKDepartment"];
                this.columnlngFKLocation = base.Columns["lngFKLocation"];
                this.columnlngFKLUTitle = base.Columns["lngFKLUTitle"];
                this.columnlngFKLUNICode = base.Columns["lngFKLUNICode"];
                this.columnlngFKLUPayrollStatus = base.Columns["lngFKLUPayrollStatus"];
                this.columnlngFKLUPaymentMethod = base.Columns["lngFKLUPaymentMethod"];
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
                this.columndblPayRate = base.Columns["dblPayRate"];
                this.columnblnSalaried = base.Columns["blnSalaried"];
                this.columndtmPayDate = base.Columns["dtmPayDate"];
                this.columndblStdHours = base.Columns["dblStdHours"];
                this.columnblnStudentLoan = base.Columns["blnStudentLoan"];
                this.columnblnHolidayHours = base.Columns["blnHolidayHours"];
                this.columndblHolsAllowance = base.Columns["dblHolsAllowance"];
                this.columndblHolsTaken = base.Columns["dblHolsTaken"];
                this.columndblP45GP = base.Columns["dblP45GP"];
                this.columndblP45Tax = base.Columns["dblP45Tax"];
                this.columndblSalary = base.Columns["dblSalary"];
                this.columnstrIRPRNumber = base.Columns["strIRPRNumber"];
                this.columnlngFKLUPayFrequency = base.Columns["lngFKLUPayFrequency"];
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
                this.columnlngFKLUPensionSchemeType = base.Columns["lngFKLUPensionSchemeType"];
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
                this.columnlngFKAEGroup = base.Columns["lngFKAEGroup"];
                this.columnlngFKPaymentSource = base.Columns["lngFKPaymentSource"];
                this.columndtmContractualEnrolment = base.Columns["dtmContractualEnrolment"];
                this.columnlngNOWPensionRecordType = base.Columns["lngNOWPensionRecordType"];
                this.columnlngRetirementAge = base.Columns["lngRetirementAge"];
                this.columndtmAESchemeJoinDate = base.Columns["dtmAESchemeJoinDate"];
                this.columndtmAEEmployeeEligibleDate = base.Columns["dtmAEEmployeeEligibleDate"];
                this.columndblQualifyingEarnings = base.Columns["dblQualifyingEarnings"];
                this.columndtmCategorisationDate = base.Columns["dtmCategorisationDate"];
                this.columnstrVATNumber = base.Columns["strVATNumber"];
                this.columnlngenmPortalRowStatus = base.Columns["lngenmPortalRowStatus"];
                this.columnlngWFKPortalRegistration = base.Columns["lngWFKPortalRegistration"];
            }
        }
    }
}
