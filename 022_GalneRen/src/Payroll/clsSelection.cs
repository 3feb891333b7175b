/*
 * Holds report selection criteria as plain properties: company, division, department, location,
 * employee, pay frequency, period range and report ID. Six subclasses add fields for global,
 * auto-enrolment, automated, emailed, activity and remittance selections. Every property reads and
 * writes a backing field with no checks, so unset values keep their type defaults: zero, false or
 * null. clsSelectionActivity is the one class that routes a property to its base class.
 */
namespace GalneRen.Payroll
{
    public class clsSelection
    {
            private int _intFKCompany;
            private int _intFKDivision;
            private int _intFKDepartment;
            private int _intFKLocation;
            private int _intPKEmployee;
            private Enums.PayFrequency _enmPayFrequency;
            private int _intStartPayPeriod;
            private int _intEndPayPeriod;
            private Reports.Enums.ReportID _intReportID;

            #region "Properties"

            public int intFKCompany { get { return _intFKCompany; } set { _intFKCompany = value; } }
            public int intFKDivision { get { return _intFKDivision; } set { _intFKDivision = value; } }
            public int intFKDepartment { get { return _intFKDepartment; } set { _intFKDepartment = value; } }
            public int intFKLocation { get { return _intFKLocation; } set { _intFKLocation = value; } }
            public int intPKEmployee { get { return _intPKEmployee; } set { _intPKEmployee = value; } }
            public Enums.PayFrequency enmPayFrequency { get { return _enmPayFrequency; } set { _enmPayFrequency = value; } }
            public int intStartPayPeriod { get { return _intStartPayPeriod; } set { _intStartPayPeriod = value; } }
            public int intEndPayPeriod { get { return _intEndPayPeriod; } set { _intEndPayPeriod = value; } }
            public Reports.Enums.ReportID intReportID { get { return _intReportID; } set { _intReportID = value; } }
            #endregion
    }

    /// <summary>
    /// Company and employee keys are held both as strings and as int arrays in separate fields, so
    /// setting one form does not update the other.
    /// </summary>
    public class clsSelectionGlobalReport : clsSelection
    {
        private int _lngFKSection;
        private string _strCompanyPKs;
        private string _strEmployeePKs;
        private int[] _intCompanyPKs;
        private int[] _intEmployeePKs;
        private Generic.Enums.GlobalSelectionType _enmGlobalSelectionType;
        private bool _blnNotSubmittedOnly;

        #region "Properties"

        /// <summary>
        /// Backed by an int field.
        /// </summary>
        public int lngFKSection { get { return _lngFKSection; } set { _lngFKSection = value; } }
        public string strCompanyPKs { get { return _strCompanyPKs; } set { _strCompanyPKs = value; } }
        public string strEmployeePKs { get { return _strEmployeePKs; } set { _strEmployeePKs = value; } }
        public int[] intCompanyPKs { get { return _intCompanyPKs; } set { _intCompanyPKs = value; } }
        public int[] intEmployeePKs { get { return _intEmployeePKs; } set { _intEmployeePKs = value; } }
        public Generic.Enums.GlobalSelectionType enmGlobalSelectionType { get { return _enmGlobalSelectionType; } set { _enmGlobalSelectionType = value; } }
        public bool blnNotSubmittedOnly { get { return _blnNotSubmittedOnly; } set { _blnNotSubmittedOnly = value; } }

        #endregion

    }

    /// <summary>
    /// Extends the global report selection with auto-enrolment history keys and an activity type.
    /// </summary>
    public class clsSelectionGlobalAutoEnrolmentReport: clsSelectionGlobalReport
    {
        #region "Variables"
        int[] _intAutoEnrolHistoryPKs;

        AutoEnrolment.Enums.GeneralActivityType _enmGeneralActivityType;
        #endregion

        #region "Properties"
        public int[] intAutoEnrolHistoryPKs { get { return _intAutoEnrolHistoryPKs; } set { _intAutoEnrolHistoryPKs = value; } }
        public AutoEnrolment.Enums.GeneralActivityType enmGeneralActivityType { get { return _enmGeneralActivityType; } set { _enmGeneralActivityType = value; } }

        #endregion
    }

    /// <summary>
    /// Adds final and checking flags and a payroll group key to the global report selection.
    /// lngFKPayrollGroup reads and writes an int field.
    /// </summary>
    public class clsSelectionAutomatedReport : clsSelectionGlobalReport
    {
        private bool _blnFinalReport;
        private bool _blnCheckingReport;
        private int _intFKPayrollGroup;

        public bool blnFinalReport { get { return _blnFinalReport; } set { _blnFinalReport = value; } }
        public bool blnCheckingReport { get { return _blnCheckingReport; } set { _blnCheckingReport = value; } }
        public int lngFKPayrollGroup { get { return _intFKPayrollGroup; } set { _intFKPayrollGroup = value; } }

    }

    public class clsSelectionEmailReport: clsSelection
    {
        private string _strReportName;
        private int _intStartPeriod;
        private string _strUserDisplayName;

        #region "Properties"

        public string strReportName { get { return _strReportName; } set { _strReportName = value; } }

        /// <summary>
        /// Has its own field, independent of the inherited intStartPayPeriod.
        /// </summary>
        public int intStartPeriod { get { return _intStartPeriod; } set { _intStartPeriod = value; } }

        public string strUserDisplayName { get { return _strUserDisplayName; } set { _strUserDisplayName = value; } }
    }
        #endregion

    public class clsSelectionActivity: clsSelection
    {
        private int _intFKLUPayFrequency;
        private string _strPayFrequency;
        private string _strCallingForm;
        private Enums.PayFrequency _enmPayFrequency;

        #region "Properties"

        public int ingFKLUPayFrequency { get { return _intFKLUPayFrequency; } set { _intFKLUPayFrequency = value; } }

        public string strPayFrequency { get { return _strPayFrequency; } set { _strPayFrequency = value; } }

        public string strCallingForm { get { return _strCallingForm; } set { _strCallingForm = value; } }

        /// <summary>
        /// Hides the inherited property but reads and writes the base value, so the object gives
        /// the same pay frequency whether it is viewed as clsSelection or clsSelectionActivity.
        /// </summary>
        public new Enums.PayFrequency enmPayFrequency { get { return base.enmPayFrequency; } set { base.enmPayFrequency = value; } }

        #endregion
    }

    /// <summary>
    /// Adds four float amounts, a company key string, a user key, and an export path and file name.
    /// strCompanyPKs here is its own field, since this class derives straight from clsSelection.
    /// </summary>
    public class clsSelectionIRRemittance: clsSelection
    {
        private float _dblSMPSERReclaim;
        private float _dblSMPSERNIComp;
        private float _dblSMPNoSERReclaim;
        private float _dblSMPNoSERNIComp;

        string _strCompanyPKs;
        int _intFKUser;

        string _strExportPath;
        string _strExportFileName;
        #region "Properties"


        public float dblSMPSERReclaim { get { return _dblSMPSERReclaim; } set { _dblSMPSERReclaim = value; } }

        public float dblSMPSERNIComp { get { return _dblSMPSERNIComp; } set { _dblSMPSERNIComp = value; } }

        public float dblSMPNoSERReclaim { get { return _dblSMPNoSERReclaim; } set { _dblSMPNoSERReclaim = value; } }

        public float dblSMPNoSERNIComp { get { return _dblSMPNoSERNIComp; } set { _dblSMPNoSERNIComp = value; } }

        public string strCompanyPKs { get { return _strCompanyPKs; } set { _strCompanyPKs = value; } }

        public int intFKUser { get { return _intFKUser; } set { _intFKUser = value; } }

        public string strExportPath { get { return _strExportPath; } set { _strExportPath = value; } }

        public string strExportFileName { get { return _strExportFileName; } set { _strExportFileName = value; } }

        #endregion
    }

}
