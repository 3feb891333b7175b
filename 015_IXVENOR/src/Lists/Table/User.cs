/*
 * Holds one user's settings and flags as a single mutable object. The constructor sets each of the
 * fifty-one properties explicitly: numbers to zero, flags to false, text to empty strings, and the
 * two dates to the shared clsDefaultColumnValues value. Nothing validates or links the members.
 * Rules such as which flags may be combined, or what each int code means, live in the code that
 * reads and writes them. A new property needs its default added to the constructor too, or it
 * falls back to the language default, which is null for a string.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class User
    {
		#region Properties
		public int lngPKUser { get; set; }
        public string strUserName { get; set; }
        public string strPassword { get; set; }
        public bool blnLocked { get; set; }
        public bool blnLoggedOn { get; set; }
        public bool blnSupervisor { get; set; }
        public int lngFKCompany { get; set; }
        public int lngFKEmployee { get; set; }
        public bool blnRestoreWindowState { get; set; }
        public bool blnShowSplashScreen { get; set; }
        public bool blnRestoreCurrentCompany { get; set; }
        public bool blnRestoreCurrentEmployee { get; set; }
        public bool blnRestoreGroupingPriority { get; set; }
        /// <summary>
        /// lngMDIWindowState, lngReportZoomLevel, lngSearchField and lngComparisonField are plain
        /// ints that start at zero, and no range is enforced on them.
        /// </summary>
        public int lngMDIWindowState { get; set; }
        public bool blnQPayMode { get; set; }
        public bool blnArchive { get; set; }
        public bool blnQPayModeAllowed { get; set; }
        public bool blnShowReportSelection { get; set; }
        public bool blnShowReportMaximized { get; set; }
        public int lngReportZoomLevel { get; set; }
        public string strDefaultArchivePath { get; set; }
        public bool blnCreateCompanies { get; set; }
        public int lngFKCurrentSection { get; set; }
        public bool blnFBIAllowed { get; set; }
        /// <summary>
        /// The five user-defined labels are separate properties rather than a collection, so code
        /// that handles them must name each one.
        /// </summary>
        public string strUserDefinedLabel1 { get; set; }
        public string strUserDefinedLabel2 { get; set; }
        public string strUserDefinedLabel3 { get; set; }
        public string strUserDefinedLabel4 { get; set; }
        public string strUserDefinedLabel5 { get; set; }
        public bool blnDisableQuerySub { get; set; }
        public int lngSelectNumberOfCompanies { get; set; }
        public bool blnBackupAllowed { get; set; }
        public int lngCompanyIndex { get; set; }
		/// <summary>
		/// lngBulletinNumber and blnHideBulletinMsg are independent; setting one does not change
		/// the other.
		/// </summary>
		public int lngBulletinNumber { get; set; }
        public bool blnHideBulletinMsg { get; set; }
        public bool blnHideXMLMsg { get; set; }
        /// <summary>
        /// lngLoginCount starts at zero, and nothing here increments it or sets dtmLastLoggedIn;
        /// callers keep both up to date.
        /// </summary>
        public int lngLoginCount { get; set; }
        public DateTime dtmLastLoggedIn { get; set; }
        public bool blnRTIUIEnabled { get; set; }
        public string strHMRCExportFolderPath { get; set; }
        public int lngSearchField { get; set; }
        public int lngComparisonField { get; set; }
        public bool blnAutoGenerateEmpLetters { get; set; }
        public bool blnProduceExportFilesAfterPayrollClosed { get; set; }
        public string strDisplayName { get; set; }
        public int lngFKRole { get; set; }
        public bool blnDataSecurityAdviceRejected { get; set; }
        public int lngFKUserPreviousYear { get; set; }
        public bool blnProcessPortalUpdates { get; set; }
        /// <summary>
        /// lngenmPasswordStatus is stored as an int, not an enum type, so any int is accepted;
        /// dtmPasswordLastChanged next to it is also updated only by callers.
        /// </summary>
        public int lngenmPasswordStatus { get; set; }
        public DateTime dtmPasswordLastChanged { get; set; }
        #endregion
        
        #region Constructors
        public User()
        {
            //set property defaults
            this.lngPKUser = 0;
            this.strUserName = "";
            // Text members start as empty strings, not null, so they can be read without null
            // checks until a caller assigns null.
            this.strPassword = "";
            this.blnLocked = false;
            this.blnLoggedOn = false;
            this.blnSupervisor = false;
            this.lngFKCompany = 0;
            this.lngFKEmployee = 0;
            this.blnRestoreWindowState = false;
            this.blnShowSplashScreen = false;
            this.blnRestoreCurrentCompany = false;
            this.blnRestoreCurrentEmployee = false;
            this.blnRestoreGroupingPriority = false;
            this.lngMDIWindowState = 0;
            this.blnQPayMode = false;
            this.blnArchive = false;
            this.blnQPayModeAllowed = false;
            this.blnShowReportSelection = false;
            this.blnShowReportMaximized = false;
            this.lngReportZoomLevel = 0;
            this.strDefaultArchivePath = "";
            this.blnCreateCompanies = false;
            this.lngFKCurrentSection = 0;
            this.blnFBIAllowed = false;
            this.strUserDefinedLabel1 = "";
            this.strUserDefinedLabel2 = "";
            this.strUserDefinedLabel3 = "";
            this.strUserDefinedLabel4 = "";
            this.strUserDefinedLabel5 = "";
            this.blnDisableQuerySub = false;
            this.lngSelectNumberOfCompanies = 0;
            this.blnBackupAllowed = false;
            this.lngCompanyIndex = 0;
			this.lngBulletinNumber = 0;
            this.blnHideBulletinMsg = false;
            this.blnHideXMLMsg = false;
            this.lngLoginCount = 0;
            // Unset dates use the shared clsDefaultColumnValues value, so a check for an unset
            // dtmLastLoggedIn must compare against that constant.
            this.dtmLastLoggedIn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.blnRTIUIEnabled = false;
            this.strHMRCExportFolderPath = "";
            this.lngSearchField = 0;
            this.lngComparisonField = 0;
            this.blnAutoGenerateEmpLetters = false;
            this.blnProduceExportFilesAfterPayrollClosed = false;
            this.strDisplayName = "";
            this.lngFKRole = 0;
            this.blnDataSecurityAdviceRejected = false;
            this.lngFKUserPreviousYear = 0;
            this.blnProcessPortalUpdates = false;
            this.lngenmPasswordStatus = 0;
            this.dtmPasswordLastChanged = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        }
		#endregion
    }
}
