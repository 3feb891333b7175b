namespace VALRAVAN.Functions.FPS1819 {
    using System;
    using System.Xml.Serialization;


    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public class FullPaymentSubmissionEmployeeEmploymentPaymentStudentLoanRecovered {
        
        private FullPaymentSubmissionEmployeeEmploymentPaymentStudentLoanRecoveredPlanType planTypeField;
        
        private decimal valueField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public FullPaymentSubmissionEmployeeEmploymentPaymentStudentLoanRecoveredPlanType PlanType {
            get {
                return this.planTypeField;
            }
            set {
                this.planTypeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public decimal Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public class FullPaymentSubmissionEmployeeEmploymentPaymentTrivialCommutationPayment {
        
        private FullPaymentSubmissionEmployeeEmploymentPaymentTrivialCommutationPaymentType typeField;
        
        private decimal valueField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public FullPaymentSubmissionEmployeeEmploymentPaymentTrivialCommutationPaymentType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public decimal Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public class FullPaymentSubmissionEmployeeEmploymentPaymentFlexibleDrawdown {
        
        private FullPaymentSubmission_YesType flexiblyAccessingPensionRightsField;
        
        private bool flexiblyAccessingPensionRightsFieldSpecified;
        
        private FullPaymentSubmission_YesType pensionDeathBenefitField;
        
        private bool pensionDeathBenefitFieldSpecified;
        
        private FullPaymentSubmission_YesType seriousIllHealthLumpSumField;
        
        private bool seriousIllHealthLumpSumFieldSpecified;
        
        private decimal taxablePaymentField;
        
        private bool taxablePaymentFieldSpecified;
        
        private decimal nontaxablePaymentField;
        
        private bool nontaxablePaymentFieldSpecified;
        
        public FullPaymentSubmission_YesType FlexiblyAccessingPensionRights {
            get {
                return this.flexiblyAccessingPensionRightsField;
            }
            set {
                this.flexiblyAccessingPensionRightsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FlexiblyAccessingPensionRightsSpecified {
            get {
                return this.flexiblyAccessingPensionRightsFieldSpecified;
            }
            set {
                this.flexiblyAccessingPensionRightsFieldSpecified = value;
            }
        }
        
        public FullPaymentSubmission_YesType PensionDeathBenefit {
            get {
                return this.pensionDeathBenefitField;
            }
            set {
                this.pensionDeathBenefitField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PensionDeathBenefitSpecified {
            get {
                return this.pensionDeathBenefitFieldSpecified;
            }
            set {
                this.pensionDeathBenefitFieldSpecified = value;
            }
        }
        
        public FullPaymentSubmission_YesType SeriousIllHealthLumpSum {
            get {
                return this.seriousIllHealthLumpSumField;
            }
            set {
                this.seriousIllHealthLumpSumField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SeriousIllHealthLumpSumSpecified {
            get {
                return this.seriousIllHealthLumpSumFieldSpecified;
            }
            set {
                this.seriousIllHealthLumpSumFieldSpecified = value;
            }
        }
        
        public decimal TaxablePayment {
            get {
                return this.taxablePaymentField;
            }
            set {
                this.taxablePaymentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TaxablePaymentSpecified {
            get {
                return this.taxablePaymentFieldSpecified;
            }
            set {
                this.taxablePaymentFieldSpecified = value;
            }
        }
        
        public decimal NontaxablePayment {
            get {
                return this.nontaxablePaymentField;
            }
            set {
                this.nontaxablePaymentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool NontaxablePaymentSpecified {
            get {
                return this.nontaxablePaymentFieldSpecified;
            }
            set {
                this.nontaxablePaymentFieldSpecified = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public class FullPaymentSubmissionEmployeeEmploymentNIlettersAndValues {
        
        private FullPaymentSubmissionEmployeeEmploymentNIlettersAndValuesNIletter nIletterField;
        
        private decimal grossEarningsForNICsInPdField;
        
        private decimal grossEarningsForNICsYTDField;
        
        private decimal atLELYTDField;
        
        private decimal lELtoPTYTDField;
        
        private decimal pTtoUELYTDField;
        
        private decimal totalEmpNICInPdField;
        
        private decimal totalEmpNICYTDField;
        
        private decimal empeeContribnsInPdField;
        
        private decimal empeeContribnsYTDField;
        
        public FullPaymentSubmissionEmployeeEmploymentNIlettersAndValuesNIletter NIletter {
            get {
                return this.nIletterField;
            }
            set {
                this.nIletterField = value;
            }
        }
        
        public decimal GrossEarningsForNICsInPd {
            get {
                return this.grossEarningsForNICsInPdField;
            }
            set {
                this.grossEarningsForNICsInPdField = value;
            }
        }
        
        public decimal GrossEarningsForNICsYTD {
            get {
                return this.grossEarningsForNICsYTDField;
            }
            set {
                this.grossEarningsForNICsYTDField = value;
            }
        }
        
        public decimal AtLELYTD {
            get {
                return this.atLELYTDField;
            }
            set {
                this.atLELYTDField = value;
            }
        }
        
        public decimal LELtoPTYTD {
            get {
                return this.lELtoPTYTDField;
            }
            set {
                this.lELtoPTYTDField = value;
            }
        }
        
        public decimal PTtoUELYTD {
            get {
                return this.pTtoUELYTDField;
            }
            set {
                this.pTtoUELYTDField = value;
            }
        }
        
        public decimal TotalEmpNICInPd {
            get {
                return this.totalEmpNICInPdField;
            }
            set {
                this.totalEmpNICInPdField = value;
            }
        }
        
        public decimal TotalEmpNICYTD {
            get {
                return this.totalEmpNICYTDField;
            }
            set {
                this.totalEmpNICYTDField = value;
            }
        }
        
        public decimal EmpeeContribnsInPd {
            get {
                return this.empeeContribnsInPdField;
            }
            set {
                this.empeeContribnsInPdField = value;
            }
        }
        
        public decimal EmpeeContribnsYTD {
            get {
                return this.empeeContribnsYTDField;
            }
            set {
                this.empeeContribnsYTDField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public class FullPaymentSubmissionFinalSubmission {
        
        private FullPaymentSubmission_YesType becauseSchemeCeasedField;
        
        private bool becauseSchemeCeasedFieldSpecified;
        
        private System.DateTime dateSchemeCeasedField;
        
        private bool dateSchemeCeasedFieldSpecified;
        
        private FullPaymentSubmission_YesType forYearField;
        
        private bool forYearFieldSpecified;
        
        public FullPaymentSubmission_YesType BecauseSchemeCeased {
            get {
                return this.becauseSchemeCeasedField;
            }
            set {
                this.becauseSchemeCeasedField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool BecauseSchemeCeasedSpecified {
            get {
                return this.becauseSchemeCeasedFieldSpecified;
            }
            set {
                this.becauseSchemeCeasedFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime DateSchemeCeased {
            get {
                return this.dateSchemeCeasedField;
            }
            set {
                this.dateSchemeCeasedField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DateSchemeCeasedSpecified {
            get {
                return this.dateSchemeCeasedFieldSpecified;
            }
            set {
                this.dateSchemeCeasedFieldSpecified = value;
            }
        }
        
        public FullPaymentSubmission_YesType ForYear {
            get {
                return this.forYearField;
            }
            set {
                this.forYearField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ForYearSpecified {
            get {
                return this.forYearFieldSpecified;
            }
            set {
                this.forYearFieldSpecified = value;
            }
        }
    }
}
