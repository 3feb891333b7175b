using System.Xml.Serialization;

namespace VALRAVAN.Functions.FPS1819
{
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmission {
        
        private FullPaymentSubmissionEmpRefs empRefsField;
        
        private object[] itemsField;
        
        /// <remarks/>
        public FullPaymentSubmissionEmpRefs EmpRefs {
            get {
                return this.empRefsField;
            }
            set {
                this.empRefsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("CompressedPart", typeof(FullPaymentSubmissionCompressedPart))]
        [System.Xml.Serialization.XmlElementAttribute("Employee", typeof(FullPaymentSubmissionEmployee))]
        public object[] Items {
            get {
                return this.itemsField;
            }
            set {
                this.itemsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmpRefs {
        
        private string officeNoField;
        
        private string payeRefField;
        
        private string aORefField;
        
        /// <remarks/>
        public string OfficeNo {
            get {
                return this.officeNoField;
            }
            set {
                this.officeNoField = value;
            }
        }
        
        /// <remarks/>
        public string PayeRef {
            get {
                return this.payeRefField;
            }
            set {
                this.payeRefField = value;
            }
        }
        
        /// <remarks/>
        public string AORef {
            get {
                return this.aORefField;
            }
            set {
                this.aORefField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionCompressedPart {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployee {
        
        private FullPaymentSubmissionEmployeeEmployeeDetails employeeDetailsField;
        
        private FullPaymentSubmissionEmployeeEmployment[] employmentField;
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmployeeDetails EmployeeDetails {
            get {
                return this.employeeDetailsField;
            }
            set {
                this.employeeDetailsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Employment")]
        public FullPaymentSubmissionEmployeeEmployment[] Employment {
            get {
                return this.employmentField;
            }
            set {
                this.employmentField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmployeeDetails {
        
        private string nINOField;
        
        private FullPaymentSubmissionEmployeeEmployeeDetailsName nameField;
        
        private FullPaymentSubmissionEmployeeEmployeeDetailsAddress addressField;
        
        private System.DateTime birthDateField;
        
        private FullPaymentSubmissionEmployeeEmployeeDetailsGender genderField;
        
        private string passportNumberField;
        
        /// <remarks/>
        public string NINO {
            get {
                return this.nINOField;
            }
            set {
                this.nINOField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmployeeDetailsName Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmployeeDetailsAddress Address {
            get {
                return this.addressField;
            }
            set {
                this.addressField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime BirthDate {
            get {
                return this.birthDateField;
            }
            set {
                this.birthDateField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmployeeDetailsGender Gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }
        
        /// <remarks/>
        public string PassportNumber {
            get {
                return this.passportNumberField;
            }
            set {
                this.passportNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmployeeDetailsName {
        
        private string ttlField;
        
        private string[] foreField;
        
        private string surField;
        
        /// <remarks/>
        public string Ttl {
            get {
                return this.ttlField;
            }
            set {
                this.ttlField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Fore")]
        public string[] Fore {
            get {
                return this.foreField;
            }
            set {
                this.foreField = value;
            }
        }
        
        /// <remarks/>
        public string Sur {
            get {
                return this.surField;
            }
            set {
                this.surField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmployeeDetailsAddress {
        
        private string[] lineField;
        
        private string itemField;
        
        private ItemChoiceType1 itemElementNameField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Line")]
        public string[] Line {
            get {
                return this.lineField;
            }
            set {
                this.lineField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ForeignCountry", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("UKPostcode", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType1 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmployment {
        
        private string payIdField;
        
        private FullPaymentSubmissionEmployeeEmploymentDirectorsNIC directorsNICField;
        
        private bool directorsNICSpecifiedField;
        
        private string taxWkOfApptOfDirectorField;
        
        private FullPaymentSubmissionEmployeeEmploymentStarter starterField;
        
        private System.DateTime leavingDateField;
        
        private FullPaymentSubmissionEmployeeEmploymentFiguresToDate figuresToDateField;
        
        private FullPaymentSubmissionEmployeeEmploymentPayment paymentField;
        
        private FullPaymentSubmissionEmployeeEmploymentNIlettersAndValues[] nIlettersAndValuesField;
        
        /// <remarks/>
        public string PayId {
            get {
                return this.payIdField;
            }
            set {
                this.payIdField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentDirectorsNIC DirectorsNIC {
            get {
                return this.directorsNICField;
            }
            set {
                this.directorsNICField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DirectorsNICSpecified {
            get {
                return this.directorsNICSpecifiedField;
            }
            set {
                this.directorsNICSpecifiedField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string TaxWkOfApptOfDirector {
            get {
                return this.taxWkOfApptOfDirectorField;
            }
            set {
                this.taxWkOfApptOfDirectorField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentStarter Starter {
            get {
                return this.starterField;
            }
            set {
                this.starterField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime LeavingDate {
            get {
                return this.leavingDateField;
            }
            set {
                this.leavingDateField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentFiguresToDate FiguresToDate {
            get {
                return this.figuresToDateField;
            }
            set {
                this.figuresToDateField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentPayment Payment {
            get {
                return this.paymentField;
            }
            set {
                this.paymentField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("NIlettersAndValues")]
        public FullPaymentSubmissionEmployeeEmploymentNIlettersAndValues[] NIlettersAndValues {
            get {
                return this.nIlettersAndValuesField;
            }
            set {
                this.nIlettersAndValuesField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmploymentStarter {
        
        private System.DateTime startDateField;
        
        private FullPaymentSubmission_YesType studentLoanField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmission_YesType StudentLoan {
            get {
                return this.studentLoanField;
            }
            set {
                this.studentLoanField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmploymentFiguresToDate {
        
        private decimal taxablePayField;
        
        private decimal totalTaxField;
        
        private decimal studentLoansTDField;
        
        /// <remarks/>
        public decimal TaxablePay {
            get {
                return this.taxablePayField;
            }
            set {
                this.taxablePayField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalTax {
            get {
                return this.totalTaxField;
            }
            set {
                this.totalTaxField = value;
            }
        }
        
        /// <remarks/>
        public decimal StudentLoansTD {
            get {
                return this.studentLoansTDField;
            }
            set {
                this.studentLoansTDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmploymentPayment {
        
        private FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq payFreqField;
        
        private string itemField;
        
        private ItemChoiceType3 itemElementNameField;
        
        private string periodsCoveredField;
        
        private FullPaymentSubmissionEmployeeEmploymentPaymentHoursWorked hoursWorkedField;
        
        private FullPaymentSubmissionEmployeeEmploymentPaymentTaxCode taxCodeField;
        
        private decimal taxablePayField;
        
        private decimal sMPYTDField;
        
        private decimal sPPYTDField;
        
        private decimal sAPYTDField;
        
        private decimal shPPYTDField;
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq PayFreq {
            get {
                return this.payFreqField;
            }
            set {
                this.payFreqField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("MonthNo", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("WeekNo", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType3 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="positiveInteger")]
        public string PeriodsCovered {
            get {
                return this.periodsCoveredField;
            }
            set {
                this.periodsCoveredField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentPaymentHoursWorked HoursWorked {
            get {
                return this.hoursWorkedField;
            }
            set {
                this.hoursWorkedField = value;
            }
        }
        
        /// <remarks/>
        public FullPaymentSubmissionEmployeeEmploymentPaymentTaxCode TaxCode {
            get {
                return this.taxCodeField;
            }
            set {
                this.taxCodeField = value;
            }
        }
        
        /// <remarks/>
        public decimal TaxablePay {
            get {
                return this.taxablePayField;
            }
            set {
                this.taxablePayField = value;
            }
        }
        
        /// <remarks/>
        public decimal SMPYTD {
            get {
                return this.sMPYTDField;
            }
            set {
                this.sMPYTDField = value;
            }
        }
        
        /// <remarks/>
        public decimal SPPYTD {
            get {
                return this.sPPYTDField;
            }
            set {
                this.sPPYTDField = value;
            }
        }
        
        /// <remarks/>
        public decimal SAPYTD {
            get {
                return this.sAPYTDField;
            }
            set {
                this.sAPYTDField = value;
            }
        }
        
        /// <remarks/>
        public decimal ShPPYTD {
            get {
                return this.shPPYTDField;
            }
            set {
                this.shPPYTDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class FullPaymentSubmissionEmployeeEmploymentPaymentTaxCode {
        
        private FullPaymentSubmission_YesType basisNonCumulativeField;
        
        private bool basisNonCumulativeSpecifiedField;
        
        private string valueField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public FullPaymentSubmission_YesType BasisNonCumulative {
            get {
                return this.basisNonCumulativeField;
            }
            set {
                this.basisNonCumulativeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool BasisNonCumulativeSpecified {
            get {
                return this.basisNonCumulativeSpecifiedField;
            }
            set {
                this.basisNonCumulativeSpecifiedField = value;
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class IRheaderPrincipal {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class IRheaderAgent {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class IRheaderManifest {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public partial class IRheaderIRmark {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmployeeDetailsGender {
        
        /// <remarks/>
        M,
        
        /// <remarks/>
        F,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentDirectorsNIC {
        
        /// <remarks/>
        AN,
        
        /// <remarks/>
        AL,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentNIlettersAndValuesNIletter {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        B,
        
        /// <remarks/>
        C,
        
        /// <remarks/>
        G,
        
        /// <remarks/>
        H,
        
        /// <remarks/>
        J,
        
        /// <remarks/>
        M,
        
        /// <remarks/>
        P,
        
        /// <remarks/>
        Q,
        
        /// <remarks/>
        R,
        
        /// <remarks/>
        T,
        
        /// <remarks/>
        W,
        
        /// <remarks/>
        X,
        
        /// <remarks/>
        Y,
        
        /// <remarks/>
        Z,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq {
        
        /// <remarks/>
        W1,
        
        /// <remarks/>
        W2,
        
        /// <remarks/>
        W4,
        
        /// <remarks/>
        M1,
        
        /// <remarks/>
        M3,
        
        /// <remarks/>
        M6,
        
        /// <remarks/>
        MA,
        
        /// <remarks/>
        IO,
        
        /// <remarks/>
        IR,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentPaymentHoursWorked {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        B,
        
        /// <remarks/>
        C,
        
        /// <remarks/>
        D,
        
        /// <remarks/>
        E,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentPaymentTrivialCommutationPaymentType {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        B,
        
        /// <remarks/>
        C,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmissionEmployeeEmploymentPaymentStudentLoanRecoveredPlanType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("01")]
        Item01,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("02")]
        Item02,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmission_YesType {
        
        /// <remarks/>
        yes,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum FullPaymentSubmission_YesNoType {
        
        /// <remarks/>
        no,
        
        /// <remarks/>
        yes,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum IRheaderDefaultCurrency {
        
        /// <remarks/>
        GBP,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1")]
    public enum IRheaderSender {
        
        /// <remarks/>
        Individual,
        
        /// <remarks/>
        Company,
        
        /// <remarks/>
        Agent,
        
        /// <remarks/>
        Bureau,
        
        /// <remarks/>
        Partnership,
        
        /// <remarks/>
        Trust,
        
        /// <remarks/>
        Employer,
        
        /// <remarks/>
        Government,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Acting in Capacity")]
        ActinginCapacity,
        
        /// <remarks/>
        Other,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        
        /// <remarks/>
        ForeignCountry,
        
        /// <remarks/>
        UKPostcode,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.govtalk.gov.uk/taxation/PAYE/RTI/FullPaymentSubmission/18-19/1", IncludeInSchema=false)]
    public enum ItemChoiceType3 {
        
        /// <remarks/>
        MonthNo,
        
        /// <remarks/>
        WeekNo,
    }
}
