/*
 * A flat data holder that groups many settings into one object: int, double, bool, string and
 * DateTime auto-properties, each with a public getter and setter. It has no methods, checks or
 * links between properties, so any caller can read or overwrite any value in any order. The
 * constructor is its only logic and gives every property a known starting value. Strings start
 * empty rather than null, and dates start at a shared constant taken from clsDefaultColumnValues
 * rather than the type's own default.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Every property is an independent slot, so setting one never changes or checks another. The
    /// name prefixes match the declared types: lng for int, dbl for double, dtm for DateTime, str
    /// for string and bln for bool.
    /// </summary>
    public class Configuration
    {
        #region Getters and Setters

        /// <summary>
        /// The int properties, including those named with FK, Enum or enm, hold plain int values.
        /// Nothing in this class limits their range or checks them against other properties or
        /// records.
        /// </summary>
        public int lngPKConfiguration { get; set; }
        public int lngFKVariant { get; set; }
        /// <summary>
        /// DateTime properties are not nullable. An unset date is shown by the constructor's shared
        /// default constant, not by null.
        /// </summary>
        public DateTime dtmDateLastArchived { get; set; }
        public int lngMigrationMode { get; set; }
        /// <summary>
        /// Setters accept any value, including null. The constructor only ensures strings are empty
        /// when the object is first created.
        /// </summary>
        public string strVersion { get; set; }
        public int lngReportTimeDelay { get; set; }
        public DateTime dtmDemoEndDate { get; set; }
        public bool blnDeveloper { get; set; }
        public bool blnSuppressOrderMessage { get; set; }
        public bool blnSuppressEOYMessage { get; set; }
        public bool blnTelveRa { get; set; }
        public bool blnClientCodeSet { get; set; }
        public int lngSelectNumberofCompanies { get; set; }
        public int lngCompanyIndex { get; set; }
        public bool blnUseSystemDate { get; set; }
        public bool blnReportInitialise { get; set; }
        public bool blnSearchAllCompaniesForEmployee { get; set; }
        public bool blnEmploymentAgencyBilling { get; set; }
        public bool blnUmbrellaCompany { get; set; }
        /// <summary>
        /// The six high-water-mark properties are doubles with no bounds. Nothing here keeps them
        /// non-negative or increasing; callers must enforce any such rule.
        /// </summary>
        public double dblP6HighWaterMark { get; set; }
        public double dblP9HighWaterMark { get; set; }
        public double dblSl1HighWaterMark { get; set; }
        public double dblSl2HighWaterMark { get; set; }
        public double dblRemHighWaterMark { get; set; }
        public double dblNotHighWaterMark { get; set; }
        public DateTime dtmVersionReminder { get; set; }
        public string strLatestDownloadedVersion { get; set; }
        public string strPdfPayslipFilePath { get; set; }
        public bool blnWinDefPrinter { get; set; }
        public string strMAMUTServerName { get; set; }
        public string strMAMUTInstanceName { get; set; }
        public int lngMAMUTSystemDatabaseID { get; set; }
        public string strMAMUTIniLocation { get; set; }
        public string strUserName { get; set; }
        /// <summary>
        /// Stored as a plain string property like the others. This class does not transform or hide
        /// it.
        /// </summary>
        public string strPassword { get; set; }
        public string strDomain { get; set; }
        public string strIPAddress { get; set; }
        public bool blnThreePartP45Stat { get; set; }
        public bool blnSQLBackupUsed { get; set; }
        public bool blnShowCompanyRef { get; set; }
        public bool blnNoParallelRun { get; set; }
        public bool blnCompRefInCompCbo { get; set; }
        public bool blnLeaveClosed { get; set; }
        public string strCMECExportPath { get; set; }
        public bool blnDisableLoginCount { get; set; }
        public bool blnFBINoDelay { get; set; }
        public string strPayslipEmailSubject { get; set; }
        public bool blnPasswordEmployeePayslips { get; set; }
        public bool blnRTIEnabled { get; set; }
        public bool blnRTICompression { get; set; }
        public string strEP60FolderPath { get; set; }
        public bool blnAutoAllocateFunding { get; set; }
        public bool blnAutoAdjustForStatutoryFunding { get; set; }
        /// <summary>
        /// Starts at the same shared default date as the other dtm properties.
        /// </summary>
        public DateTime dtmRTIQuerySubmissionsDate { get; set; }
        public bool blnDoNotAdjustEffectiveDates { get; set; }
        public string strSageJournalPath { get; set; }
        public bool blnPayrollLiteDemo { get; set; }
        public bool blnHourlyNetCalculations { get; set; }
        public string strServer { get; set; }
        public int lngPortNumber { get; set; }
        public bool blnSubmissionInProgress { get; set; }
        public int lngFKUserOfSubmitter { get; set; }
        public string strEPayslipFolderPath { get; set; }
        public string strEP45FolderPath { get; set; }
        public string strP32FolderPath { get; set; }
        public string strEP60EmailSubject { get; set; }
        public string strEP45EmailSubject { get; set; }
        public string strP32EmailSubject { get; set; }
        public int lngCustomerTypeEnum { get; set; }
        public bool blnPasswordP32Reports { get; set; }
        public string strMigrationPath { get; set; }
        public bool blnTaxBillInProgress { get; set; }
        public int lngEnumFeatureSet { get; set; }     
        public bool blnIncludeEOYDeclarations { get; set; }
        public bool blnUseBureauEmailMessage { get; set; }
        public int lngSSRSStartWM { get; set; }
        public int lngSSRSEndWM { get; set; }
        public int lngenmUIStyle { get; set; }
        public string strEPayslipPDFFilenameFormat { get; set; }
        public string strEP45PDFFilenameFormat { get; set; }
        public string strEP32PDFFilenameFormat { get; set; }
        public string strEP60PDFFilenameFormat { get; set; }
        public string strOtherReportsPDFFilenameFormat { get; set; }
        public int lngenmInvoiceMigrationStatus { get; set; }
        public DateTime dtmInvoiceMigrationDate { get; set; }
        public int lngenmPortalActivationStatus { get; set; }
        public int lngFKConfigurationPreviousYear { get; set; }
        public int lngenmPasswordPolicy { get; set; }
        public int lngMinimumPasswordLength { get; set; }
        public int lngenmPasswordChangeFrequency { get; set; }
        public int lngenmAutomatedReportsExportFolderStructure { get; set; }
        public string strAutomatedReportsPDFFilePath { get; set; }
        public int lngenmLockControls { get; set; }

        #endregion
        /// <summary>
        /// Assigns all 93 properties one by one, in declaration order. The zero and false
        /// assignments match what C# would give anyway. The real effect is on strings, which would
        /// otherwise be null, and on dates, which would otherwise be default(DateTime).
        /// </summary>
        public Configuration()
        {
            // Numbers start at zero. Code that reads 0 cannot tell an unset value from a
            // deliberate zero.
            lngPKConfiguration = 0;
            lngFKVariant = 0;
            // Every DateTime property gets the same constant. Comparing against
            // clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, not DateTime.MinValue, is how "not
            // set" can be recognised on a fresh object.
            dtmDateLastArchived = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngMigrationMode = 0;
            // Empty string rather than null, so that right after construction, calls such as
            // strVersion.Length return 0 instead of throwing NullReferenceException.
            strVersion = "";
            lngReportTimeDelay = 0;
            dtmDemoEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // All bool flags start false, so each option begins switched off until a caller sets
            // it.
            blnDeveloper = false;
            blnSuppressOrderMessage = false;
            blnSuppressEOYMessage = false;
            blnTelveRa = false;
            blnClientCodeSet = false;
            lngSelectNumberofCompanies = 0;
            lngCompanyIndex = 0;
            blnUseSystemDate = false;
            blnReportInitialise = false;
            blnSearchAllCompaniesForEmployee = false;
            blnEmploymentAgencyBilling = false;
            blnUmbrellaCompany = false;
            // All high-water marks begin at 0.0.
            dblP6HighWaterMark = 0;
            dblP9HighWaterMark = 0;
            dblSl1HighWaterMark = 0;
            dblSl2HighWaterMark = 0;
            dblRemHighWaterMark = 0;
            dblNotHighWaterMark = 0;
            dtmVersionReminder = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strLatestDownloadedVersion = "";
            strPdfPayslipFilePath = "";
            blnWinDefPrinter = false;
            strMAMUTServerName = "";
            strMAMUTInstanceName = "";
            lngMAMUTSystemDatabaseID = 0;
            strMAMUTIniLocation = "";
            strUserName = "";
            strPassword = "";
            strDomain = "";
            strIPAddress = "";
            blnThreePartP45Stat = false;
            blnSQLBackupUsed = false;
            blnShowCompanyRef = false;
            blnNoParallelRun = false;
            blnCompRefInCompCbo = false;
            blnLeaveClosed = false;
            strCMECExportPath = "";
            blnDisableLoginCount = false;
            blnFBINoDelay = false;
            strPayslipEmailSubject = "";
            blnPasswordEmployeePayslips = false;
            blnRTIEnabled = false;
            blnRTICompression = false;
            strEP60FolderPath = "";
            blnAutoAllocateFunding = false;
            blnAutoAdjustForStatutoryFunding = false;
            // Uses the same default constant as the other dates, so one check against that
            // constant covers every date field.
            dtmRTIQuerySubmissionsDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnDoNotAdjustEffectiveDates = false;
            strSageJournalPath = "";
            blnPayrollLiteDemo = false;
            blnHourlyNetCalculations = false;
            strServer = "";
            lngPortNumber = 0;
            blnSubmissionInProgress = false;
            lngFKUserOfSubmitter = 0;
            strEPayslipFolderPath = "";
            strEP45FolderPath = "";
            strP32FolderPath = "";
            strEP60EmailSubject = "";
            strEP45EmailSubject = "";
            strP32EmailSubject = "";
            lngCustomerTypeEnum = 0;
            blnPasswordP32Reports = false;
            strMigrationPath = "";
            blnTaxBillInProgress = false;
            lngEnumFeatureSet = 0;
            blnIncludeEOYDeclarations = false;
            blnUseBureauEmailMessage = false;
            lngSSRSStartWM = 0;
            lngSSRSEndWM = 0;
            lngenmUIStyle = 0;
            strEPayslipPDFFilenameFormat = "";
            strEP45PDFFilenameFormat = "";
            strEP32PDFFilenameFormat = "";
            strEP60PDFFilenameFormat = "";
            strOtherReportsPDFFilenameFormat = "";
            lngenmInvoiceMigrationStatus = 0;
            // Uses the same default constant as the other dates, so it reads as unset until a
            // caller assigns a real date.
            dtmInvoiceMigrationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmPortalActivationStatus = 0;
            lngFKConfigurationPreviousYear = 0;
            lngenmPasswordPolicy = 0;
            lngMinimumPasswordLength = 0;
            lngenmPasswordChangeFrequency = 0;
            lngenmAutomatedReportsExportFolderStructure = 0;
            strAutomatedReportsPDFFilePath = "";
            // This is the last assignment. A new property added to the class also needs a line
            // here. Without one, a new string would start null and a new date would start at
            // default(DateTime) instead of the shared constant.
            lngenmLockControls = 0;
        }
    }
}
