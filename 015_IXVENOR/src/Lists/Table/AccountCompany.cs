/*
 * Holds one row linking an account to a company as int ids, with a fourth id named for the
 * previous year's row. Each property passes straight through to its field, and the constructor
 * sets all four to zero.
 */
namespace IXVENOR.Lists.Table
{
    public class AccountCompany
    {//for details of columns see dbo.tblAccountCompany table in QuickTaxAccountsClassic 4.* onwards

        private int _lngPKAccountCompany;
        private int _lngFKAccount;
        private int _lngFKCompany;
        private int _lngFKAccountCompanyPreviousYear;

        public int lngPKAccountCompany
        {
            get { return _lngPKAccountCompany; }
            set { _lngPKAccountCompany = value; }
        }

        public int lngFKAccount
        {
            get { return _lngFKAccount; }
            set { _lngFKAccount=value; }
        }

        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }   

        public int lngFKAccountCompanyPreviousYear
        {
            get { return _lngFKAccountCompanyPreviousYear; }
            set { _lngFKAccountCompanyPreviousYear=value; }
        }

        /// <summary>
        /// All four ids start at zero, so zero is what a reader sees for any id that was never
        /// assigned.
        /// </summary>
        public AccountCompany()
        {
            lngPKAccountCompany = 0;
            lngFKAccount = 0;
            lngFKCompany = 0;
            lngFKAccountCompanyPreviousYear = 0;
        }
    }
}
