namespace VALRAVAN.Functions.FPS1617 {
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/16-17/2")]
    public partial class FullPaymentSubmissionFinalSubmission {
        
        private FullPaymentSubmission_YesType becauseSchemeCeasedField;
        
        private bool becauseSchemeCeasedFieldSpecified;
        
        private System.DateTime dateSchemeCeasedField;
        
        private bool dateSchemeCeasedFieldSpecified;
        
        private FullPaymentSubmission_YesType forYearField;
        
        private bool forYearFieldSpecified;
        
        /// <remarks/>
        public FullPaymentSubmission_YesType BecauseSchemeCeased {
            get {
                return this.becauseSchemeCeasedField;
            }
            set {
                this.becauseSchemeCeasedField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool BecauseSchemeCeasedSpecified {
            get {
                return this.becauseSchemeCeasedFieldSpecified;
            }
            set {
                this.becauseSchemeCeasedFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime DateSchemeCeased {
            get {
                return this.dateSchemeCeasedField;
            }
            set {
                this.dateSchemeCeasedField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DateSchemeCeasedSpecified {
            get {
                return this.dateSchemeCeasedFieldSpecified;
            }
            set {
                this.dateSchemeCeasedFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmission_YesType ForYear {
            get {
                return this.forYearField;
            }
            set {
                this.forYearField = value;
            }
        }
        
        /// <remarks/>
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
