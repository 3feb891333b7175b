/*
 * Carries fourteen boolean flags and two integers as a plain mutable record whose only members are
 * pass-through properties. Callers read or write each value on its own, and nothing links one flag
 * to another: setting blnSupervisor true, for example, leaves every other flag as it was. A
 * freshly constructed instance has every flag false and both integers at 0, so a record that is
 * built and never filled has none of its flags set.
 */
namespace IXVENOR.Lists.Table
{
    public class DefaultUserManagement
    {
        private int m_lngPKDefaultUserManagement;
        /// <summary>
        /// No setter checks or updates any other field, so combinations such as blnDeleteEmployee
        /// true with blnViewEmployee false are stored exactly as given.
        /// </summary>
        private bool m_blnChangeEmployee;
        private bool m_blnDeleteEmployee;
        private bool m_blnViewEmployee;
        private bool m_blnBackProcessEmployee;
        private bool m_blnViewCompany;
        private bool m_blnChangeCompany;
        private bool m_blnFBI;
        private bool m_blnSupervisor;
        private bool m_blnAllowPayrollMode;
        private bool m_blnShowReportSelection;
        private bool m_blnCreateCompanies;
        private bool m_blnBackupAllowed;
        private bool m_blnHideBulletinMsg;
        /// <summary>
        /// Declared between the flags rather than next to the other integer, but it is only a
        /// stored value; nothing in this class reads it or compares it with
        /// lngPKDefaultUserManagement.
        /// </summary>
        private int m_lngFKDefaultUserManagementPreviousYear;
        private bool m_blnProcessPortalUpdates;
        public int lngPKDefaultUserManagement
        {
            get { return m_lngPKDefaultUserManagement; }
            set { m_lngPKDefaultUserManagement = value; }
        }
        public bool blnChangeEmployee
        {
            get { return m_blnChangeEmployee; }
            set { m_blnChangeEmployee = value; }
        }
        public bool blnDeleteEmployee
        {
            get { return m_blnDeleteEmployee; }
            set { m_blnDeleteEmployee = value; }
        }
        public bool blnViewEmployee
        {
            get { return m_blnViewEmployee; }
            set { m_blnViewEmployee = value; }
        }
        public bool blnBackProcessEmployee
        {
            get { return m_blnBackProcessEmployee; }
            set { m_blnBackProcessEmployee = value; }
        }
        public bool blnViewCompany
        {
            get { return m_blnViewCompany; }
            set { m_blnViewCompany = value; }
        }
        public bool blnChangeCompany
        {
            get { return m_blnChangeCompany; }
            set { m_blnChangeCompany = value; }
        }
        public bool blnFBI
        {
            get { return m_blnFBI; }
            set { m_blnFBI = value; }
        }
        public bool blnSupervisor
        {
            get { return m_blnSupervisor; }
            set { m_blnSupervisor = value; }
        }
        public bool blnAllowPayrollMode
        {
            get { return m_blnAllowPayrollMode; }
            set { m_blnAllowPayrollMode = value; }
        }
        public bool blnShowReportSelection
        {
            get { return m_blnShowReportSelection; }
            set { m_blnShowReportSelection = value; }
        }
        public bool blnCreateCompanies
        {
            get { return m_blnCreateCompanies; }
            set { m_blnCreateCompanies = value; }
        }
        public bool blnBackupAllowed
        {
            get { return m_blnBackupAllowed; }
            set { m_blnBackupAllowed = value; }
        }
        public bool blnHideBulletinMsg
        {
            get { return m_blnHideBulletinMsg; }
            set { m_blnHideBulletinMsg = value; }
        }
        public int lngFKDefaultUserManagementPreviousYear
        {
            get { return m_lngFKDefaultUserManagementPreviousYear; }
            set { m_lngFKDefaultUserManagementPreviousYear = value; }
        }
        public bool blnProcessPortalUpdates
        {
            get { return m_blnProcessPortalUpdates; }
            set { m_blnProcessPortalUpdates = value; }
        }
        /// <summary>
        /// Restates the C# defaults for value-type fields explicitly, going through each property
        /// so that behaviour added to a setter would run here too. The order of the assignments has
        /// no effect, because none depends on another.
        /// </summary>
        public DefaultUserManagement()
        {
            lngPKDefaultUserManagement = 0;
            blnChangeEmployee = false;
            blnDeleteEmployee = false;
            blnViewEmployee = false;
            blnBackProcessEmployee = false;
            blnViewCompany = false;
            blnChangeCompany = false;
			blnFBI = false;
			blnSupervisor = false;
			blnAllowPayrollMode = false;
			blnShowReportSelection = false;
			blnCreateCompanies = false;
			blnBackupAllowed = false;
			blnHideBulletinMsg = false;
			lngFKDefaultUserManagementPreviousYear = 0;
			// Assigned last, even though its field is declared after the previous-year integer;
			// the position makes no difference to the result.
			blnProcessPortalUpdates = false;
		}
	}
}
