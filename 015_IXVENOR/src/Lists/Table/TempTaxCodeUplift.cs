/*
 * Holds one row that pairs an employee, identified by number and name under a company key, with an
 * old and a new tax code, all as plain get/set properties. Unlike its neighbours in this
 * namespace, it has no previous-year key.
 */
namespace IXVENOR.Lists.Table
{
    public class TempTaxCodeUplift
    {
        private int _lngPKTempTaxCodeUplift;
        private int _lngFKCompany;
        /// <summary>
        /// The employee number and both tax codes are strings, so leading zeros and letters are
        /// kept exactly, and nothing here parses or validates a code.
        /// </summary>
        private string _strEmployeeNumber;
        private string _strEmployeeName;
        private string _strOldTaxCode;
        private string _strNewTaxCode;

        public int lngPKTempTaxCodeUplift
        {
            get { return _lngPKTempTaxCodeUplift; }
            set { _lngPKTempTaxCodeUplift = value; }
        }

        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        public string strEmployeeNumber
        {
            get { return _strEmployeeNumber; }
            set { _strEmployeeNumber = value; }
        }

        public string strEmployeeName
        {
            get { return _strEmployeeName; }
            set { _strEmployeeName = value; }
        }

        public string strOldTaxCode
        {
            get { return _strOldTaxCode; }
            set { _strOldTaxCode = value; }
        }

        public string strNewTaxCode
        {
            get { return _strNewTaxCode; }
            set { _strNewTaxCode = value; }
        }

        public TempTaxCodeUplift()
        {
            lngPKTempTaxCodeUplift = 0;
            lngFKCompany = 0;
            strEmployeeNumber = "";
            strEmployeeName = "";
            strOldTaxCode = "";
            strNewTaxCode = "";
        }
    }
}
