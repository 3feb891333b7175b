/*
 * Holds one record as a plain mutable object: seven private fields, each read and written only
 * through a matching public property with no checks, plus a constructor that gives every field a
 * known starting value. Keys and the pay period are ints; the description and employee details are
 * strings.
 */
namespace IXVENOR.Lists.Table
{
    public class EOYValidation
    {

        #region Fields
        /// <summary>
        /// Each backing field is touched only by its own property and by the constructor, so
        /// validation added to a setter would cover every write made through the class after
        /// construction.
        /// </summary>
        private int lngPKEOYValidation_Value;
        private int lngFKCompany_Value;
        private string strDescription_Value;
        private string strEmployeeName_Value;
        private string strEmployeeStaffNo_Value;
        private int lngPayPeriod_Value;
        private int lngFKEOYValidationPreviousYear_Value;
        #endregion

        #region Public Properties

        public int lngPKEOYValidation
        {
            get { return lngPKEOYValidation_Value; }
            set { lngPKEOYValidation_Value = value; }
        }
        /// <summary>
        /// FK: Company
        /// </summary>
        /// <value>The lng FK company.</value>
        public int lngFKCompany
        {
            get { return lngFKCompany_Value; }
            set { lngFKCompany_Value = value; }
        }
        public string strDescription
        {
            get { return strDescription_Value; }
            set { strDescription_Value = value; }
        }
        public string strEmployeeName
        {
            get { return strEmployeeName_Value; }
            set { strEmployeeName_Value = value; }
        }
        public string strEmployeeStaffNo
        {
            get { return strEmployeeStaffNo_Value; }
            set { strEmployeeStaffNo_Value = value; }
        }
        /// <value>The lng pay period.</value>
        public int lngPayPeriod
        {
            get { return lngPayPeriod_Value; }
            set { lngPayPeriod_Value = value; }
        }
        /// <summary>
        /// FK: EOY Validation
        /// </summary>
        /// <value>The lng FK E oy validation previous year.</value>
        public int lngFKEOYValidationPreviousYear
        {
            get { return lngFKEOYValidationPreviousYear_Value; }
            set { lngFKEOYValidationPreviousYear_Value = value; }
        }
        #endregion
        #region Constructor
        /// <summary>
        /// Without this constructor the three string properties would start as null rather than
        /// empty, while the ints would be 0 either way. The setters still accept null afterwards,
        /// so an empty string is only guaranteed on a new instance.
        /// </summary>
        public EOYValidation()
        {

            lngPKEOYValidation = 0;
            lngFKCompany = 0;
            strDescription = "";
            strEmployeeName = "";
            strEmployeeStaffNo = "";
            lngPayPeriod = 0;
            lngFKEOYValidationPreviousYear = 0;

        }
        #endregion
    }
}
