/*
 * Holds one record of per-employee figures as a plain in-memory object. Each private field sits
 * behind a public property whose getter and setter pass the value straight through, with no
 * checks, rounding or events. The constructor gives every property a starting value of zero, so a
 * new instance is a blank record whose identifiers are all zero until a caller assigns them. No
 * state is shared with other objects, and no order of calls is needed beyond construction.
 */
namespace IXVENOR.Lists.Table
{
    public class EmployeeBF
    {
        #region Declarations

        /// <summary>
        /// Record identifier. Nothing in this class generates or checks it, so uniqueness and a
        /// non-zero value depend on whoever fills the object.
        /// </summary>
        private int _lngPKEmployeeBF;
        /// <summary>
        /// Links the record to an employee by integer value only. No employee object is held, so
        /// the link is never checked here.
        /// </summary>
        private int _lngFKEmployee;
        /// <summary>
        /// Unlike its neighbours, this figure is an int, so fractional values cannot be stored and
        /// a caller assigning a double needs an explicit cast.
        /// </summary>
        private int _lngTaxWM;
        /// <summary>
        /// The doubles from here on use binary floating point, so sums can carry tiny differences;
        /// for example, 0.1 + 0.2 gives 0.30000000000000004. Any rounding or tolerance in
        /// comparisons is left to callers.
        /// </summary>
        private double _dblGP;
        /// <summary>
        /// Tax and net pay are stored separately, and the class never derives one from dblGP and
        /// the other. A caller changing one figure must update the related ones itself.
        /// </summary>
        private double _dblTax;
        private double _dblNetPay;
        /// <summary>
        /// Stored exactly as given, since the class itself never rounds this or any other amount.
        /// </summary>
        private double _dblRound;
        private double _dblSSP;
        private double _dblSMP;
        private double _dblSMPReclaim;
        private double _dblSAP;
        private double _dblSAPReclaim;
        private double _dblSPP;
        private double _dblSPPReclaim;
        private double _dblSLoan;
        private double _dblWFTC;
        private double _dblNICars;
        private double _dblNIHoliday;
        private double _dblTaxGrs;
        /// <summary>
        /// Credits and accrued holiday are two unrelated doubles here. Nothing in this class totals
        /// EmployeeHoliday entries against them.
        /// </summary>
        private double _dblHolidayCredits;
        private double _dblHolidayAccrued;
        private double _dblFreePay;
        /// <summary>
        /// These three earnings figures are independent fields. Nothing keeps them consistent with
        /// each other or with dblGP, so totals must be reconciled by the code that sets them.
        /// </summary>
        private double _dblLELToSecTEarnings;
        private double _dblSecTToPriTEarnings;
        private double _dblPriTToUAPEarnings;
        private double _dblOSPP;
        private double _dblASPP;
        private double _dblOSPPReclaim;
        private double _dblASPPReclaim;
        private double _dblShPP;
        private double _dblShPPReclaim;
        private double _dblTaxableBenefit;
        /// <summary>
        /// Holds another record's identifier as a plain int. It stays zero from the constructor
        /// until a caller sets it, and nothing checks that the target exists.
        /// </summary>
        private int _lngFKEmployeeBFPreviousYear;

        #endregion

        #region Properties

        /// <summary>
        /// Every property below is a pass-through to its backing field, so reading returns exactly
        /// the last value set, including negative numbers, NaN and infinities.
        /// </summary>
        public int lngPKEmployeeBF
        {
            get { return _lngPKEmployeeBF; }
            set { _lngPKEmployeeBF = value; }
        }

        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public int lngTaxWM
        {
            get { return _lngTaxWM; }
            set { _lngTaxWM = value; }
        }

        public double dblGP
        {
            get { return _dblGP; }
            set { _dblGP = value; }
        }

        public double dblTax
        {
            get { return _dblTax; }
            set { _dblTax = value; }
        }

        public double dblNetPay
        {
            get { return _dblNetPay; }
            set { _dblNetPay = value; }
        }

        public double dblRound
        {
            get { return _dblRound; }
            set { _dblRound = value; }
        }

        public double dblSSP
        {
            get { return _dblSSP; }
            set { _dblSSP = value; }
        }

        public double dblSMP
        {
            get { return _dblSMP; }
            set { _dblSMP = value; }
        }

        public double dblSMPReclaim
        {
            get { return _dblSMPReclaim; }
            set { _dblSMPReclaim = value; }
        }

        public double dblSAP
        {
            get { return _dblSAP; }
            set { _dblSAP = value; }
        }

        public double dblSAPReclaim
        {
            get { return _dblSAPReclaim; }
            set { _dblSAPReclaim = value; }
        }

        public double dblSPP
        {
            get { return _dblSPP; }
            set { _dblSPP = value; }
        }

        public double dblSPPReclaim
        {
            get { return _dblSPPReclaim; }
            set { _dblSPPReclaim = value; }
        }

        public double dblSLoan
        {
            get { return _dblSLoan; }
            set { _dblSLoan = value; }
        }

        public double dblWFTC
        {
            get { return _dblWFTC; }
            set { _dblWFTC = value; }
        }

        public double dblNICars
        {
            get { return _dblNICars; }
            set { _dblNICars = value; }
        }

        public double dblNIHoliday
        {
            get { return _dblNIHoliday; }
            set { _dblNIHoliday = value; }
        }

        public double dblTaxGrs
        {
            get { return _dblTaxGrs; }
            set { _dblTaxGrs = value; }
        }

        public double dblHolidayCredits
        {
            get { return _dblHolidayCredits; }
            set { _dblHolidayCredits = value; }
        }

        public double dblHolidayAccrued
        {
            get { return _dblHolidayAccrued; }
            set { _dblHolidayAccrued = value; }
        }

        public double dblFreePay
        {
            get { return _dblFreePay; }
            set { _dblFreePay = value; }
        }

        public double dblLELToSecTEarnings
        {
            get { return _dblLELToSecTEarnings; }
            set { _dblLELToSecTEarnings = value; }
        }

        public double dblSecTToPriTEarnings
        {
            get { return _dblSecTToPriTEarnings; }
            set { _dblSecTToPriTEarnings = value; }
        }

        public double dblPriTToUAPEarnings
        {
            get { return _dblPriTToUAPEarnings; }
            set { _dblPriTToUAPEarnings = value; }
        }

        public double dblOSPP
        {
            get { return _dblOSPP; }
            set { _dblOSPP = value; }
        }

        public double dblASPP
        {
            get { return _dblASPP; }
            set { _dblASPP = value; }
        }

        public double dblOSPPReclaim
        {
            get { return _dblOSPPReclaim; }
            set { _dblOSPPReclaim = value; }
        }

        public double dblASPPReclaim
        {
            get { return _dblASPPReclaim; }
            set { _dblASPPReclaim = value; }
        }

        public double dblShPP
        {
            get { return _dblShPP; }
            set { _dblShPP = value; }
        }

        public double dblShPPReclaim
        {
            get { return _dblShPPReclaim; }
            set { _dblShPPReclaim = value; }
        }

        public double dblTaxableBenefit
        {
            get { return _dblTaxableBenefit; }
            set { _dblTaxableBenefit = value; }
        }

        public int lngFKEmployeeBFPreviousYear
        {
            get { return _lngFKEmployeeBFPreviousYear; }
            set { _lngFKEmployeeBFPreviousYear = value; }
        }

        #endregion

        #region Create Table

        /// <summary>
        /// Assigns through the properties rather than the fields. The setters only store the value,
        /// so the result is identical. The numeric fields would already be zero by runtime default,
        /// but writing them out shows each column's starting value in one place.
        /// </summary>
        public EmployeeBF()
        {
            //------------------------ RECORD IDENTIFIERS ------------------------
            lngPKEmployeeBF = 0;
            // A zero here after construction means no employee has been linked yet. Nothing in the
            // class rejects a record left in that state.
            lngFKEmployee = 0;
            //------------------------ BF Data ------------------------
            lngTaxWM = 0;
            dblGP = 0;
            dblTax = 0;
            dblNetPay = 0;
            dblRound = 0;
            dblSSP = 0;
            dblSMP = 0;
            dblSMPReclaim = 0;
            dblSAP = 0;
            dblSAPReclaim = 0;
            dblSPP = 0;
            dblSPPReclaim = 0;
            dblSLoan = 0;
            dblWFTC = 0;
            dblNICars = 0;
            dblNIHoliday = 0;
            dblTaxGrs = 0;
            dblHolidayCredits = 0;
            dblHolidayAccrued = 0;
            dblFreePay = 0;
            dblLELToSecTEarnings = 0;
            dblSecTToPriTEarnings = 0;
            dblPriTToUAPEarnings = 0;
            dblOSPP = 0;
            dblASPP = 0;
            dblOSPPReclaim = 0;
            dblASPPReclaim = 0;
            dblShPP = 0;
            dblShPPReclaim = 0;
            dblTaxableBenefit = 0;
            //------------------------ SUBMITS ONLY ------------------------
            lngFKEmployeeBFPreviousYear = 0;
        }
        #endregion
    }
}
