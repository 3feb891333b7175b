/*
 * Holds one selection for a portal sync: customer id, user key, company name, key and id, and a
 * pay period. All are set once by the constructor and can be read but not set from outside.
 */
namespace VALRAVAN.Classes.Selection
{
    public class clsPortalSyncSelection
    {
        public string strCustomerId { get; private set; }
        public int lngPKUser { get; private set; }
        public string strCompanyName { get; private set; }
        public int lngPKCompany { get; private set; }
        public string strCompanyId { get; private set; }
        public clsPayPeriod objPayPeriod { get; private set; }

        /// <summary>
        /// Copies each argument into its property unchecked, so null strings or a null PayPeriod
        /// are stored as given.
        /// </summary>
        public clsPortalSyncSelection(
            string CustomerId,
            int PKUser,
            string CompanyName,
            int PKCompany,
            string CompanyId,
            clsPayPeriod PayPeriod)
        {
            strCustomerId = CustomerId;
            lngPKUser = PKUser;
            strCompanyName = CompanyName;
            lngPKCompany = PKCompany;
            strCompanyId = CompanyId;
            objPayPeriod = PayPeriod;
        }
    }
}
