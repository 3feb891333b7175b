/*
 * Holds one row of GL code data as mutable properties: division, department and location keys with
 * their names, GL code parts, company name, tax year, pay frequency and period, a description, an
 * amount and hours. Each property reads and writes its private field directly, with no parsing,
 * checks or side effects. Ints and doubles start at 0 and strings at empty, and the file needs no
 * using directives because only built-in types appear.
 */
namespace IXVENOR.Lists.Table
{
    public class TempGLCode
    {

        //Variables
        private int _lngPKTempGLCode = 0;
        /// <summary>
        /// These keys sit beside the name strings below; nothing keeps a key and its name in step,
        /// so changing one leaves the other as it was.
        /// </summary>
        private int _lngFKDivision = 0;
        private int _lngFKDepartment = 0;
        private int _lngFKLocation = 0;
        private string _strGLTypeEvent = "";
        private string _strDepartmentName = "";
        private string _strDivisionName = "";
        private string _strLocationName = "";
        private string _strGLCode = "";
        private string _strCompanyName = "";
        /// <summary>
        /// Tax year, pay frequency and pay period are strings, not numbers or dates, so they are
        /// stored exactly as given with no format check.
        /// </summary>
        private string _strTaxYear = "";
        private double _dblAmount = 0;
        private string _strPayFrequency = "";
        private string _strPayPeriod = "";
        private string _strDescription = "";
        /// <summary>
        /// The type-event and code-event strings are set separately from strGLCode; neither is
        /// derived from the other.
        /// </summary>
        private string _strGLCodeEvent = "";
        private double _dblHours = 0;
        /// <summary>
        /// The full code is its own field, not built from strGLCode or the division, department or
        /// location values, so callers must set it themselves.
        /// </summary>
        private string _strFullGLCode = "";


        #region PublicMethods
        public int lngPKTempGLCode { get => _lngPKTempGLCode; set => _lngPKTempGLCode = value; }
        public int lngFKDivision { get => _lngFKDivision; set => _lngFKDivision = value; }
        public int lngFKDepartment { get => _lngFKDepartment; set => _lngFKDepartment = value; }
        public int lngFKLocation { get => _lngFKLocation; set => _lngFKLocation = value; }
        public string strGLTypeEvent { get => _strGLTypeEvent; set => _strGLTypeEvent = value; }
        public string strDepartmentName { get => _strDepartmentName; set => _strDepartmentName = value; }
        public string strDivisionName { get => _strDivisionName; set => _strDivisionName = value; }
        public string strLocationName { get => _strLocationName; set => _strLocationName = value; }
        public string strGLCode { get => _strGLCode; set => _strGLCode = value; }
        public string strCompanyName { get => _strCompanyName; set => _strCompanyName = value; }
        public string strTaxYear { get => _strTaxYear; set => _strTaxYear = value; }
        public double dblAmount { get => _dblAmount; set => _dblAmount = value; }
        public string strPayFrequency { get => _strPayFrequency; set => _strPayFrequency = value; }
        public string strPayPeriod { get => _strPayPeriod; set => _strPayPeriod = value; }
        public string strDescription { get => _strDescription; set => _strDescription = value; }
        public string strGLCodeEvent { get => _strGLCodeEvent; set => _strGLCodeEvent = value; }
        public double dblHours { get => _dblHours; set => _dblHours = value; }
        public string strFullGLCode { get => _strFullGLCode; set => _strFullGLCode = value; }

        #endregion

    }
}
