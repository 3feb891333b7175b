/*
 * Holds one row of employee pay data as plain get/set properties over private fields, with no
 * validation, computation or behaviour of its own. The first group carries employee identity,
 * company, gender and four statutory payment amounts. The second group carries a single pay record
 * with its amounts, hours, bonus, basic pay figures and the values for the period. The
 * parameterless constructor gives every member a known starting value: strings empty, numbers
 * zero, flags false and the pay date a shared default. Whatever fills an instance sets the
 * properties one by one afterwards, so any column left unset keeps its starting value.
 */
namespace IXVENOR.Lists.StoredProcedure
{
    /// <summary>
    /// Mutable and unsealed. Each property reads and writes its backing field directly with no
    /// check, so negative amounts, zero ids and null strings are all stored exactly as given.
    /// </summary>
    public class GenderPayGapEmployee
    {//for details of columns see dbo.[sp_GenderPayGap_EmployeesPay] SP in QTAC4B

        /// <summary>
        /// String fields start empty from the constructor, so readers get a non-null value unless a
        /// caller later assigns null through a setter.
        /// </summary>
        private string _strForenames;
        private string _strSurname;
        private string _strStaffNo;
        /// <summary>
        /// Key and foreign-key ids start at zero, so zero is what a reader sees for any id that was
        /// never assigned.
        /// </summary>
        private int _lngPKEmployee;
        private int _lngFKCompany;
        private int _lngTaxWM;
        private System.DateTime _dtmPayDate;
        /// <summary>
        /// Money values in this class are doubles, so totals over many rows carry binary rounding
        /// and should be rounded before they are compared or shown.
        /// </summary>
        private double _dblSMP;
        private double _dblSSP;
        private double _dblSPP;
        private double _dblSAP;
        private int _lngGender;

        //[sp_GenderPayGap_EmployeesPay]
        private int _lngPKPay;
        private double _dblAmount;
        private double _dblRate;
        /// <summary>
        /// The class keeps this flag separate from dblNumberOfHours and does not tie them together,
        /// so one can be true while the other is zero.
        /// </summary>
        private bool _blnHours;
        private double _dblNumberOfHours;
        private double _dblBonus;
        private string _strPayrollStatus;
        private double _dblBasicHrs;
        private double _dblBasicRate;
        private double _dblBasicPay;
        /// <summary>
        /// Both pay-frequency values are plain ints, and the class does no mapping or range check
        /// on them, so any int assigned is kept as is.
        /// </summary>
        private int _lngenmPayRecordPayFrequency;
        private int _lngenmPayHistoryPayFrequency;
        private double _dblPayHistoryForPeriodPayRate;
        private double _dblPayHistoryForPeriodSalary;
        /// <summary>
        /// This true/false value for the period starts false, like blnHours.
        /// </summary>
        private bool _dblPayHistoryForPeriodSalaried;
        private double _dblPayHistoryForPeriodStdHours;


        //[sp_GenderPayGap_EmployeesPay]
        public string strForenames
        {
            get { return _strForenames; }
            set { _strForenames = value; }
        }
        public string strSurname
        {
            get { return _strSurname; }
            set { _strSurname = value; }
        }
        public string strStaffNo
        {
            get { return _strStaffNo; }
            set { _strStaffNo = value; }
        }
        public int lngPKEmployee
        {
            get { return _lngPKEmployee; }
            set { _lngPKEmployee = value; }
        }
        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }
        public int lngTaxWM
        {
            get { return _lngTaxWM; }
            set { _lngTaxWM = value; }
        }
        public System.DateTime dtmPayDate
        {
            get { return _dtmPayDate; }
            set { _dtmPayDate = value; }
        }
        public double dblSMP
        {
            get { return _dblSMP; }
            set { _dblSMP = value; }
        }
        public double dblSSP
        {
            get { return _dblSSP; }
            set { _dblSSP = value; }
        }
        public double dblSPP
        {
            get { return _dblSPP; }
            set { _dblSPP = value; }
        }
        public double dblSAP
        {
            get { return _dblSAP; }
            set { _dblSAP = value; }
        }
        public int lngGender
        {
            get { return _lngGender; }
            set { _lngGender = value; }
        }


        //[sp_GenderPayGap_EmployeesPay]
        public int lngPKPay
        {
            get { return _lngPKPay; }
            set { _lngPKPay = value; }
        }
        public double dblAmount
        {
            get { return _dblAmount; }
            set { _dblAmount = value; }
        }
        public double dblRate
        {
            get { return _dblRate; }
            set { _dblRate = value; }
        }
        public bool blnHours
        {
            get { return _blnHours; }
            set { _blnHours = value; }
        }
        public double dblNumberOfHours
        {
            get { return _dblNumberOfHours; }
            set { _dblNumberOfHours = value; }
        }
        public double dblBonus
        {
            get { return _dblBonus; }
            set { _dblBonus = value; }
        }
        public string strPayrollStatus
        {
            get { return _strPayrollStatus; }
            set { _strPayrollStatus = value; }
        }
        public double dblBasicHrs
        {
            get { return _dblBasicHrs; }
            set { _dblBasicHrs = value; }
        }
        public double dblBasicRate
        {
            get { return _dblBasicRate; }
            set { _dblBasicRate = value; }
        }
        public double dblBasicPay
        {
            get { return _dblBasicPay; }
            set { _dblBasicPay = value; }
        }
        public int lngenmPayRecordPayFrequency
        {
            get { return _lngenmPayRecordPayFrequency; }
            set { _lngenmPayRecordPayFrequency = value; }
        }
        public int lngenmPayHistoryPayFrequency
        {
            get { return _lngenmPayHistoryPayFrequency; }
            set { _lngenmPayHistoryPayFrequency = value; }
        }
        public double dblPayHistoryForPeriodPayRate
        {
            get { return _dblPayHistoryForPeriodPayRate; }
            set { _dblPayHistoryForPeriodPayRate = value; }
        }
        public double dblPayHistoryForPeriodSalary
        {
            get { return _dblPayHistoryForPeriodSalary; }
            set { _dblPayHistoryForPeriodSalary = value; }
        }
        /// <summary>
        /// Typed bool to match its backing field, whatever the name's prefix suggests.
        /// </summary>
        public bool dblPayHistoryForPeriodSalaried
        {
            get { return _dblPayHistoryForPeriodSalaried; }
            set { _dblPayHistoryForPeriodSalaried = value; }
        }
        public double dblPayHistoryForPeriodStdHours 
        {
            get { return _dblPayHistoryForPeriodStdHours; }
            set { _dblPayHistoryForPeriodStdHours = value; }
        }

        /// <summary>
        /// Gives each member an explicit starting value. For numbers and flags these equal the
        /// runtime defaults, but strings become empty instead of null and the pay date takes the
        /// shared constant.
        /// </summary>
        public GenderPayGapEmployee()
        {
            strForenames = "";
            strSurname = "";
            strStaffNo = "";
            lngPKEmployee=0;
            lngFKCompany=0;
            lngTaxWM = 0;
            // The cast is needed to store the shared default constant as a DateTime, so an unset
            // pay date equals that constant and not DateTime's own default.
            dtmPayDate = (System.DateTime)GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE;
            dblSMP = 0;
            dblSSP = 0;
            dblSPP = 0;
            dblSAP = 0;
            lngGender=0;

            //[sp_GenderPayGap_EmployeesPay]
            lngPKPay = 0;
            dblAmount = 0;
            dblRate = 0;
            blnHours = false;
            dblNumberOfHours = 0;
            dblBonus = 0;
            // The status string starts empty, not null, in the same way as the name fields.
            strPayrollStatus = "";
            dblBasicHrs = 0;
            dblBasicRate = 0;
            dblBasicPay = 0;
            lngenmPayRecordPayFrequency = 0;
            lngenmPayHistoryPayFrequency = 0;
            dblPayHistoryForPeriodPayRate = 0;
            dblPayHistoryForPeriodSalary = 0;
            dblPayHistoryForPeriodSalaried = false;
            dblPayHistoryForPeriodStdHours = 0;
        }
    }
}
