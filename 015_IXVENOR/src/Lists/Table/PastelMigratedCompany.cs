/*
 * Holds one migrated-company row: its own key, a company key, the company name, an accounts office
 * reference, a tax district number, a PAYE scheme reference and a previous-year key, all as plain
 * read/write properties. The constructor sets the three int keys to 0 and every string to empty,
 * so no property reads null until a caller assigns one.
 */
using GalneRen.Generic.Constants;
namespace IXVENOR.Lists.Table
{
    public class PastelMigratedCompany
    {
        private int _lngPKPastelMigratedCompany;
        private int _lngFKCompany;
        private string _strCompanyName;
        /// <summary>
        /// The three reference strings are stored exactly as given: the class checks no format or
        /// length, and it does not trim or combine them.
        /// </summary>
        private string _strAccountsOfficeRef;
        private string _strTaxDistrictNo;
        private string _strPAYESchemeRef;
        private int _lngFKPastelMigratedCompanyPreviousYear;
        public int lngPKPastelMigratedCompany
        {
            get { return _lngPKPastelMigratedCompany; }
            set { _lngPKPastelMigratedCompany = value; }
        }
        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }
        public string strCompanyName
        {
            get { return _strCompanyName; }
            set { _strCompanyName = value; }
        }
        public string strAccountsOfficeRef
        {
            get { return _strAccountsOfficeRef; }
            set { _strAccountsOfficeRef = value; }
        }
        public string strTaxDistrictNo
        {
            get { return _strTaxDistrictNo; }
            set { _strTaxDistrictNo = value; }
        }
        public string strPAYESchemeRef
        {
            get { return _strPAYESchemeRef; }
            set { _strPAYESchemeRef = value; }
        }
        public int lngFKPastelMigratedCompanyPreviousYear
        {
            get { return _lngFKPastelMigratedCompanyPreviousYear; }
            set { _lngFKPastelMigratedCompanyPreviousYear = value; }
        }
        public PastelMigratedCompany()
        {
            lngPKPastelMigratedCompany = 0;
            lngFKCompany = 0;
            strCompanyName = "";
            strAccountsOfficeRef = "";
            strTaxDistrictNo = "";
            strPAYESchemeRef = "";
            lngFKPastelMigratedCompanyPreviousYear = 0;
        }
    }
}
