/*
 * Holds one company's portal settings as a flat property bag with no constructor or logic, so
 * every field starts at 0, false or null.
 */
namespace VALRAVAN.Classes.WebAPI.Standard
{
    public class CompanySetting
    {
        /// <summary>
        /// Properties prefixed lngenm hold enumeration values as plain integers, and nothing here
        /// checks that a value is in range.
        /// </summary>
        public int lngenmRowState { get; set; }
        public int lngWFKCompany { get; set; }
        public int lngWFKStyle { get; set; }
        public int lngWPKCompanySetting { get; set; }
        public string strPayrollQueriesDescription { get; set; }
        public bool blnUseBureauContactForPayrollQueries { get; set; }
        public string xmlEntityAccessPermissions { get; set; }
        public bool blnEmployeeCompleteNewStarterChecklist { get; set; }
        public int lngenmEmployeePortalAccess { get; set; }
        public int lngenmEmployeePayslipReleaseTiming { get; set; }
        public int lngenmEmployeeP60ReleaseTiming { get; set; }
        public int lngenmEmployeeP45ReleaseTiming { get; set; }
        public int lngenmPayslipType { get; set; }
        public int lngenmRowSyncState { get; set; }
        public int lngenmCompanyPortalAccess { get; set; }
        public int lngenmAllowCompanyToSetRemittancePaid { get; set; }
    }
}
