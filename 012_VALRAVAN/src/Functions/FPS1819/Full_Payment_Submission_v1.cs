using System.Xml.Serialization;

namespace VALRAVAN.Functions.FPS1819
{
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1", IsNullable=false)]
    public partial class IRenvelope {
        
        private IRheader iRheaderField;
        
        private FullPaymentSubmission fullPaymentSubmissionField;
        
        /// <remarks/>
        public IRheader IRheader {
            get {
                return this.iRheaderField;
            }
            set {
                this.iRheaderField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmission FullPaymentSubmission {
            get {
                return this.fullPaymentSubmissionField;
            }
            set {
                this.fullPaymentSubmissionField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1", IsNullable=false)]
    public partial class IRheader {
        
        private IRheaderKey[] keysField;
        
        private System.DateTime periodEndField;
        
        private IRheaderPrincipal principalField;
        
        private IRheaderAgent agentField;
        
        private IRheaderDefaultCurrency defaultCurrencyField;
        
        private bool defaultCurrencyFieldSpecified;
        
        private IRheaderManifest manifestField;
        
        private IRheaderIRmark iRmarkField;
        
        private IRheaderSender senderField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("Key", IsNullable=false)]
        public IRheaderKey[] Keys {
            get {
                return this.keysField;
            }
            set {
                this.keysField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime PeriodEnd {
            get {
                return this.periodEndField;
            }
            set {
                this.periodEndField = value;
            }
        }
        
        /// <remarks/>
        public IRheaderPrincipal Principal {
            get {
                return this.principalField;
            }
            set {
                this.principalField = value;
            }
        }
        
        /// <remarks/>
        public IRheaderAgent Agent {
            get {
                return this.agentField;
            }
            set {
                this.agentField = value;
            }
        }
        
        /// <remarks/>
        public IRheaderDefaultCurrency DefaultCurrency {
            get {
                return this.defaultCurrencyField;
            }
            set {
                this.defaultCurrencyField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DefaultCurrencySpecified {
            get {
                return this.defaultCurrencyFieldSpecified;
            }
            set {
                this.defaultCurrencyFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        public IRheaderManifest Manifest {
            get {
                return this.manifestField;
            }
            set {
                this.manifestField = value;
            }
        }
        
        /// <remarks/>
        public IRheaderIRmark IRmark {
            get {
                return this.iRmarkField;
            }
            set {
                this.iRmarkField = value;
            }
        }
        
        /// <remarks/>
        public IRheaderSender Sender {
            get {
                return this.senderField;
            }
            set {
                this.senderField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class IRheaderKey {
        
        private string typeField;
        
        private string valueField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}
