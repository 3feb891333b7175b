/*
 * Holds the state for one import run: an ADODB connection, a SqlClient connection, user, section
 * and tax-year keys, and a company object; the constructor fills only the helper object and the
 * tax-year strings.
 */
using System.Data.SqlClient;

namespace QTAC1718BLEOY
{
    public partial class clsImportFromTempCompany
    {
        #region of Import From Temp Company

        private const string mstr_MODULE_NAME = "clsImportFromTempCompany";

        private clsQTACBL gobjQTAC1718BL;

        private ADODB.Connection mcnnTorteTec;
        private SqlConnection mcnnSQLQGold;

        private bool mblnNewCompanyCreated;

        private string mstrTaxYear;
        private string mstrCurrentTaxYears;
        private int mlngTaxYear;
        private int mlngFKUser;
        private int mlngPKLUTaxYear;
        private int mlngFKCurrentSection;
        private clsCompany mobjCompany;

        public clsImportFromTempCompany()
            : base()
        {
            gobjQTAC1718BL = new clsQTACBL();

            // The year appears in short and long form; the integer keys stay at zero here.
            mstrTaxYear = "1718";
            mstrCurrentTaxYears = "2017-2018";
        }
        
        #endregion
    }
}
