namespace TelvaLia.NEST.NESTRetrieveCurrentSetupDetailsResponse {
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.ws.nestpensions.org.uk/ns/PaymentSource")]
    public class PaymentInfoType {
        
        private string paymentSourceUniqueReferenceField;
        
        private string paymentSourceNameField;
        
        private ContributionPaymentType contributionPaymentTypeField;
        
        private string paymentReferenceField;
        
        private DDMandateStatusType dDMandateStatusField;
        
        private bool dDMandateStatusFieldSpecified;
        
        /// <remarks/>
        public string PaymentSourceUniqueReference {
            get {
                return this.paymentSourceUniqueReferenceField;
            }
            set {
                this.paymentSourceUniqueReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string PaymentSourceName {
            get {
                return this.paymentSourceNameField;
            }
            set {
                this.paymentSourceNameField = value;
            }
        }
        
        /// <remarks/>
        public ContributionPaymentType ContributionPaymentType {
            get {
                return this.contributionPaymentTypeField;
            }
            set {
                this.contributionPaymentTypeField = value;
            }
        }
        
        /// <remarks/>
        public string PaymentReference {
            get {
                return this.paymentReferenceField;
            }
            set {
                this.paymentReferenceField = value;
            }
        }
        
        /// <remarks/>
        public DDMandateStatusType DDMandateStatus {
            get {
                return this.dDMandateStatusField;
            }
            set {
                this.dDMandateStatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DDMandateStatusSpecified {
            get {
                return this.dDMandateStatusFieldSpecified;
            }
            set {
                this.dDMandateStatusFieldSpecified = value;
            }
        }
    }
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.ws.nestpensions.org.uk/ns/ContributionRates")]
    public class ContributionCombinationType {
        
        private decimal employerContributionField;
        
        private decimal employeeContributionField;
        
        /// <remarks/>
        public decimal EmployerContribution {
            get {
                return this.employerContributionField;
            }
            set {
                this.employerContributionField = value;
            }
        }
        
        /// <remarks/>
        public decimal EmployeeContribution {
            get {
                return this.employeeContributionField;
            }
            set {
                this.employeeContributionField = value;
            }
        }
    }
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.ws.nestpensions.org.uk/ns/ContributionRates")]
    public class CSDContributionRatesDetailType {
        
        private ContributionLevelType contributionLevelField;
        
        private EarningBasisType earningBasisField;
        
        private ContributionCombinationType contributionRateForFirstPhaseField;
        
        private ContributionCombinationType contributionRateForSecondPhaseField;
        
        private ContributionCombinationType contributionRateForSteadyStatePhaseField;
        
        private YorNType maxContributionRateAppliesField;
        
        private ContributionCombinationType maximumContributionRateField;
        
        public CSDContributionRatesDetailType() {
            this.contributionLevelField = ContributionLevelType.BA;
            this.earningBasisField = EarningBasisType.QE;
        }
        
        /// <remarks/>
        public ContributionLevelType ContributionLevel {
            get {
                return this.contributionLevelField;
            }
            set {
                this.contributionLevelField = value;
            }
        }
        
        /// <remarks/>
        public EarningBasisType EarningBasis {
            get {
                return this.earningBasisField;
            }
            set {
                this.earningBasisField = value;
            }
        }
        
        /// <remarks/>
        public ContributionCombinationType ContributionRateForFirstPhase {
            get {
                return this.contributionRateForFirstPhaseField;
            }
            set {
                this.contributionRateForFirstPhaseField = value;
            }
        }
        
        /// <remarks/>
        public ContributionCombinationType ContributionRateForSecondPhase {
            get {
                return this.contributionRateForSecondPhaseField;
            }
            set {
                this.contributionRateForSecondPhaseField = value;
            }
        }
        
        /// <remarks/>
        public ContributionCombinationType ContributionRateForSteadyStatePhase {
            get {
                return this.contributionRateForSteadyStatePhaseField;
            }
            set {
                this.contributionRateForSteadyStatePhaseField = value;
            }
        }
        
        /// <remarks/>
        public YorNType MaxContributionRateApplies {
            get {
                return this.maxContributionRateAppliesField;
            }
            set {
                this.maxContributionRateAppliesField = value;
            }
        }
        
        /// <remarks/>
        public ContributionCombinationType MaximumContributionRate {
            get {
                return this.maximumContributionRateField;
            }
            set {
                this.maximumContributionRateField = value;
            }
        }
    }
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.ws.nestpensions.org.uk/ns/Group")]
    public class CSDGroupInfoType {
        
        private string groupUniqueReferenceField;
        
        private string groupNameField;
        
        private CSDContributionRatesDetailType contributionDetailsField;
        
        private FrequencyType frequencyField;
        
        private System.DateTime ePEDField;
        
        private DueDateBasisType dueDateBasisField;
        
        private string relativeDaysAfterEPEDField;
        
        private SpecificDayEPEDOrAfterType specificDayEPEDOrAfterField;
        
        private bool specificDayEPEDOrAfterFieldSpecified;
        
        private string specificDayTypeField;
        
        private YorNType futureDatedGroupChangeExistField;
        
        private System.DateTime futureDatedGroupChangeField;
        
        private bool futureDatedGroupChangeFieldSpecified;
        
        /// <remarks/>
        public string GroupUniqueReference {
            get {
                return this.groupUniqueReferenceField;
            }
            set {
                this.groupUniqueReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string GroupName {
            get {
                return this.groupNameField;
            }
            set {
                this.groupNameField = value;
            }
        }
        
        /// <remarks/>
        public CSDContributionRatesDetailType ContributionDetails {
            get {
                return this.contributionDetailsField;
            }
            set {
                this.contributionDetailsField = value;
            }
        }
        
        /// <remarks/>
        public FrequencyType Frequency {
            get {
                return this.frequencyField;
            }
            set {
                this.frequencyField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime EPED {
            get {
                return this.ePEDField;
            }
            set {
                this.ePEDField = value;
            }
        }
        
        /// <remarks/>
        public DueDateBasisType DueDateBasis {
            get {
                return this.dueDateBasisField;
            }
            set {
                this.dueDateBasisField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string RelativeDaysAfterEPED {
            get {
                return this.relativeDaysAfterEPEDField;
            }
            set {
                this.relativeDaysAfterEPEDField = value;
            }
        }
        
        /// <remarks/>
        public SpecificDayEPEDOrAfterType SpecificDayEPEDOrAfter {
            get {
                return this.specificDayEPEDOrAfterField;
            }
            set {
                this.specificDayEPEDOrAfterField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool SpecificDayEPEDOrAfterSpecified {
            get {
                return this.specificDayEPEDOrAfterFieldSpecified;
            }
            set {
                this.specificDayEPEDOrAfterFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string SpecificDayType {
            get {
                return this.specificDayTypeField;
            }
            set {
                this.specificDayTypeField = value;
            }
        }
        
        /// <remarks/>
        public YorNType FutureDatedGroupChangeExist {
            get {
                return this.futureDatedGroupChangeExistField;
            }
            set {
                this.futureDatedGroupChangeExistField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime FutureDatedGroupChange {
            get {
                return this.futureDatedGroupChangeField;
            }
            set {
                this.futureDatedGroupChangeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool FutureDatedGroupChangeSpecified {
            get {
                return this.futureDatedGroupChangeFieldSpecified;
            }
            set {
                this.futureDatedGroupChangeFieldSpecified = value;
            }
        }
    }
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.ws.nestpensions.org.uk/ns/PrimaryContact")]
    public class PrimaryContactEmailType {
        
        private string primaryContactEmailAddressField;
        
        /// <remarks/>
        public string PrimaryContactEmailAddress {
            get {
                return this.primaryContactEmailAddressField;
            }
            set {
                this.primaryContactEmailAddressField = value;
            }
        }
    }
}
