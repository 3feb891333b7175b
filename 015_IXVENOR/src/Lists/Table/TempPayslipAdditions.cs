/*
 * Carries one set of payslip addition figures as a flat mutable record. It has five integer header
 * values, a remaining-additions figure, fifteen numbered slots of description, hours, rate and
 * amount, and three trailing expense and non-taxable values. Every property reads and writes its
 * own backing field directly, with no validation and no computation between members, so a caller
 * fills the object property by property and reads it back the same way. The constructor is the
 * only place defaults are set: every number starts at zero and every string at an empty string.
 */
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The slots are separate named members rather than an array or list. Code that walks them must
    /// name each of the fifteen in turn, and adding a sixteenth slot means a new field, a new
    /// property and new constructor lines.
    /// </summary>
    public class TempPayslipAdditions
    {
        /// <summary>
        /// Each header int stays 0 until set, and nothing here checks for negative or duplicate
        /// values.
        /// </summary>
        private int _lngPKTempPayslipAdditions;
        private int _lngFKUser;
        private int _lngFKPay;
        private int _lngPayWM;
        private int _lngFKEmployee;
        /// <summary>
        /// Held apart from the slot amounts: assigning slot values never updates it, and it is
        /// never recalculated from them.
        /// </summary>
        private double _dblRemainingAdditions;
        /// <summary>
        /// Slot 1 of 15. The four fields of a slot are grouped only by their shared number suffix,
        /// and nothing ties a description to its hours, rate or amount.
        /// </summary>
        private string _strDescription1;
        private double _dblNoHours1;
        private double _dblRate1;
        /// <summary>
        /// Stored as given, not derived. With dblNoHours1 = 7.5 and dblRate1 = 12, dblAmount1 stays
        /// 0 until a caller sets it, so any hours × rate product must be worked out before it is
        /// assigned.
        /// </summary>
        private double _dblAmount1;
        private string _strDescription2;
        private double _dblNoHours2;
        private double _dblRate2;
        private double _dblAmount2;
        private string _strDescription3;
        private double _dblNoHours3;
        private double _dblRate3;
        private double _dblAmount3;
        private string _strDescription4;
        private double _dblNoHours4;
        private double _dblRate4;
        private double _dblAmount4;
        private string _strDescription5;
        private double _dblNoHours5;
        private double _dblRate5;
        private double _dblAmount5;
        private string _strDescription6;
        private double _dblNoHours6;
        private double _dblRate6;
        private double _dblAmount6;
        private string _strDescription7;
        private double _dblNoHours7;
        private double _dblRate7;
        private double _dblAmount7;
        private string _strDescription8;
        private double _dblNoHours8;
        private double _dblRate8;
        private double _dblAmount8;
        private string _strDescription9;
        private double _dblNoHours9;
        private double _dblRate9;
        private double _dblAmount9;
        private string _strDescription10;
        private double _dblNoHours10;
        private double _dblRate10;
        private double _dblAmount10;
        private string _strDescription11;
        private double _dblNoHours11;
        private double _dblRate11;
        private double _dblAmount11;
        private string _strDescription12;
        private double _dblNoHours12;
        private double _dblRate12;
        private double _dblAmount12;
        private string _strDescription13;
        private double _dblNoHours13;
        private double _dblRate13;
        private double _dblAmount13;
        private string _strDescription14;
        private double _dblNoHours14;
        private double _dblRate14;
        private double _dblAmount14;
        private string _strDescription15;
        private double _dblNoHours15;
        private double _dblRate15;
        private double _dblAmount15;
        /// <summary>
        /// The last three members sit outside the numbered slots and are set and read on their own.
        /// </summary>
        private double _dblExpenses;
        private double _dblNonTaxableAdditions;
        private string _strNonTaxableAdditionName;

        /// <summary>
        /// Reading returns exactly the last int assigned, or 0 on a fresh object, with no change
        /// notification to other members.
        /// </summary>
        public int lngPKTempPayslipAdditions
        {
            get { return _lngPKTempPayslipAdditions; }
            set { _lngPKTempPayslipAdditions = value; }
        }
        public int lngFKUser
        {
            get { return _lngFKUser; }
            set { _lngFKUser = value; }
        }
        public int lngFKPay
        {
            get { return _lngFKPay; }
            set { _lngFKPay = value; }
        }
        /// <summary>
        /// Used under this name as it stands; the setter gives it no range, so any int is accepted.
        /// </summary>
        public int lngPayWM
        {
            get { return _lngPayWM; }
            set { _lngPayWM = value; }
        }
        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }
        /// <summary>
        /// Accepts any double, including a negative one, since the setter has no guard.
        /// </summary>
        public double dblRemainingAdditions
        {
            get { return _dblRemainingAdditions; }
            set { _dblRemainingAdditions = value; }
        }
        /// <summary>
        /// Setting null is accepted and replaces the empty-string default, so readers of the
        /// description properties cannot assume a non-null value once callers have assigned them.
        /// </summary>
        public string strDescription1
        {
            get { return _strDescription1; }
            set { _strDescription1 = value; }
        }
        /// <summary>
        /// Hours and rate are plain doubles, so a fractional value such as 0.25 hours is kept as
        /// given, subject to binary floating-point rounding (0.1 + 0.2 does not equal exactly 0.3).
        /// </summary>
        public double dblNoHours1
        {
            get { return _dblNoHours1; }
            set { _dblNoHours1 = value; }
        }
        public double dblRate1
        {
            get { return _dblRate1; }
            set { _dblRate1 = value; }
        }
        public double dblAmount1
        {
            get { return _dblAmount1; }
            set { _dblAmount1 = value; }
        }
        public string strDescription2
        {
            get { return _strDescription2; }
            set { _strDescription2 = value; }
        }
        public double dblNoHours2
        {
            get { return _dblNoHours2; }
            set { _dblNoHours2 = value; }
        }
        public double dblRate2
        {
            get { return _dblRate2; }
            set { _dblRate2 = value; }
        }
        public double dblAmount2
        {
            get { return _dblAmount2; }
            set { _dblAmount2 = value; }
        }
        public string strDescription3
        {
            get { return _strDescription3; }
            set { _strDescription3 = value; }
        }
        public double dblNoHours3
        {
            get { return _dblNoHours3; }
            set { _dblNoHours3 = value; }
        }
        public double dblRate3
        {
            get { return _dblRate3; }
            set { _dblRate3 = value; }
        }
        public double dblAmount3
        {
            get { return _dblAmount3; }
            set { _dblAmount3 = value; }
        }
        public string strDescription4
        {
            get { return _strDescription4; }
            set { _strDescription4 = value; }
        }
        public double dblNoHours4
        {
            get { return _dblNoHours4; }
            set { _dblNoHours4 = value; }
        }
        public double dblRate4
        {
            get { return _dblRate4; }
            set { _dblRate4 = value; }
        }
        public double dblAmount4
        {
            get { return _dblAmount4; }
            set { _dblAmount4 = value; }
        }
        public string strDescription5
        {
            get { return _strDescription5; }
            set { _strDescription5 = value; }
        }
        public double dblNoHours5
        {
            get { return _dblNoHours5; }
            set { _dblNoHours5 = value; }
        }
        public double dblRate5
        {
            get { return _dblRate5; }
            set { _dblRate5 = value; }
        }
        public double dblAmount5
        {
            get { return _dblAmount5; }
            set { _dblAmount5 = value; }
        }
        /// <summary>
        /// Slots 6 to 14 repeat the same four-property pattern as slot 1, with no difference in
        /// behaviour between slots.
        /// </summary>
        public string strDescription6
        {
            get { return _strDescription6; }
            set { _strDescription6 = value; }
        }
        public double dblNoHours6
        {
            get { return _dblNoHours6; }
            set { _dblNoHours6 = value; }
        }
        public double dblRate6
        {
            get { return _dblRate6; }
            set { _dblRate6 = value; }
        }
        public double dblAmount6
        {
            get { return _dblAmount6; }
            set { _dblAmount6 = value; }
        }
        public string strDescription7
        {
            get { return _strDescription7; }
            set { _strDescription7 = value; }
        }
        public double dblNoHours7
        {
            get { return _dblNoHours7; }
            set { _dblNoHours7 = value; }
        }
        public double dblRate7
        {
            get { return _dblRate7; }
            set { _dblRate7 = value; }
        }
        public double dblAmount7
        {
            get { return _dblAmount7; }
            set { _dblAmount7 = value; }
        }
        public string strDescription8
        {
            get { return _strDescription8; }
            set { _strDescription8 = value; }
        }
        public double dblNoHours8
        {
            get { return _dblNoHours8; }
            set { _dblNoHours8 = value; }
        }
        public double dblRate8
        {
            get { return _dblRate8; }
            set { _dblRate8 = value; }
        }
        public double dblAmount8
        {
            get { return _dblAmount8; }
            set { _dblAmount8 = value; }
        }
        public string strDescription9
        {
            get { return _strDescription9; }
            set { _strDescription9 = value; }
        }
        public double dblNoHours9
        {
            get { return _dblNoHours9; }
            set { _dblNoHours9 = value; }
        }
        public double dblRate9
        {
            get { return _dblRate9; }
            set { _dblRate9 = value; }
        }
        public double dblAmount9
        {
            get { return _dblAmount9; }
            set { _dblAmount9 = value; }
        }
        public string strDescription10
        {
            get { return _strDescription10; }
            set { _strDescription10 = value; }
        }
        public double dblNoHours10
        {
            get { return _dblNoHours10; }
            set { _dblNoHours10 = value; }
        }
        public double dblRate10
        {
            get { return _dblRate10; }
            set { _dblRate10 = value; }
        }
        public double dblAmount10
        {
            get { return _dblAmount10; }
            set { _dblAmount10 = value; }
        }
        public string strDescription11
        {
            get { return _strDescription11; }
            set { _strDescription11 = value; }
        }
        public double dblNoHours11
        {
            get { return _dblNoHours11; }
            set { _dblNoHours11 = value; }
        }
        public double dblRate11
        {
            get { return _dblRate11; }
            set { _dblRate11 = value; }
        }
        public double dblAmount11
        {
            get { return _dblAmount11; }
            set { _dblAmount11 = value; }
        }
        public string strDescription12
        {
            get { return _strDescription12; }
            set { _strDescription12 = value; }
        }
        public double dblNoHours12
        {
            get { return _dblNoHours12; }
            set { _dblNoHours12 = value; }
        }
        public double dblRate12
        {
            get { return _dblRate12; }
            set { _dblRate12 = value; }
        }
        public double dblAmount12
        {
            get { return _dblAmount12; }
            set { _dblAmount12 = value; }
        }
        public string strDescription13
        {
            get { return _strDescription13; }
            set { _strDescription13 = value; }
        }
        public double dblNoHours13
        {
            get { return _dblNoHours13; }
            set { _dblNoHours13 = value; }
        }
        public double dblRate13
        {
            get { return _dblRate13; }
            set { _dblRate13 = value; }
        }
        public double dblAmount13
        {
            get { return _dblAmount13; }
            set { _dblAmount13 = value; }
        }
        public string strDescription14
        {
            get { return _strDescription14; }
            set { _strDescription14 = value; }
        }
        public double dblNoHours14
        {
            get { return _dblNoHours14; }
            set { _dblNoHours14 = value; }
        }
        public double dblRate14
        {
            get { return _dblRate14; }
            set { _dblRate14 = value; }
        }
        public double dblAmount14
        {
            get { return _dblAmount14; }
            set { _dblAmount14 = value; }
        }
        /// <summary>
        /// Slot 15 is the highest, so a caller with more than fifteen lines has nowhere in this
        /// class to put the rest.
        /// </summary>
        public string strDescription15
        {
            get { return _strDescription15; }
            set { _strDescription15 = value; }
        }
        public double dblNoHours15
        {
            get { return _dblNoHours15; }
            set { _dblNoHours15 = value; }
        }
        public double dblRate15
        {
            get { return _dblRate15; }
            set { _dblRate15 = value; }
        }
        public double dblAmount15
        {
            get { return _dblAmount15; }
            set { _dblAmount15 = value; }
        }
        /// <summary>
        /// Kept apart from the slot amounts; no total across the slots and expenses is computed
        /// here.
        /// </summary>
        public double dblExpenses
        {
            get { return _dblExpenses; }
            set { _dblExpenses = value; }
        }
        /// <summary>
        /// Paired with strNonTaxableAdditionName only by name; setting one does not touch the
        /// other.
        /// </summary>
        public double dblNonTaxableAdditions
        {
            get { return _dblNonTaxableAdditions; }
            set { _dblNonTaxableAdditions = value; }
        }
        public string strNonTaxableAdditionName
        {
            get { return _strNonTaxableAdditionName; }
            set { _strNonTaxableAdditionName = value; }
        }
        /// <summary>
        /// Every assignment goes through the property setters, so any logic later added to a setter
        /// also runs at construction. The numeric zeros equal what the runtime would give anyway,
        /// but the strings would otherwise start as null.
        /// </summary>
        public TempPayslipAdditions()
        {
            // All five header ints start at 0. Since the setters also accept 0 as a value, a zero
            // read back does not by itself show whether the value was ever assigned.
            lngPKTempPayslipAdditions = 0;
            lngFKUser = 0;
            lngFKPay = 0;
            lngPayWM = 0;
            lngFKEmployee = 0;
            // Starts at 0d like the slot amounts, so a fresh object reports no remaining additions
            // until a caller sets one.
            dblRemainingAdditions = 0d;
            // Empty strings let a reader concatenate or measure a fresh object's descriptions
            // without a null check. A slot with an empty description and zero numbers looks the
            // same as an unused one.
            strDescription1 = "";
            dblNoHours1 = 0d;
            dblRate1 = 0d;
            dblAmount1 = 0d;
            strDescription2 = "";
            dblNoHours2 = 0d;
            dblRate2 = 0d;
            dblAmount2 = 0d;
            strDescription3 = "";
            dblNoHours3 = 0d;
            dblRate3 = 0d;
            dblAmount3 = 0d;
            strDescription4 = "";
            dblNoHours4 = 0d;
            dblRate4 = 0d;
            dblAmount4 = 0d;
            strDescription5 = "";
            dblNoHours5 = 0d;
            dblRate5 = 0d;
            dblAmount5 = 0d;
            strDescription6 = "";
            dblNoHours6 = 0d;
            dblRate6 = 0d;
            dblAmount6 = 0d;
            strDescription7 = "";
            dblNoHours7 = 0d;
            dblRate7 = 0d;
            dblAmount7 = 0d;
            strDescription8 = "";
            dblNoHours8 = 0d;
            dblRate8 = 0d;
            dblAmount8 = 0d;
            strDescription9 = "";
            dblNoHours9 = 0d;
            dblRate9 = 0d;
            dblAmount9 = 0d;
            strDescription10 = "";
            dblNoHours10 = 0d;
            dblRate10 = 0d;
            dblAmount10 = 0d;
            strDescription11 = "";
            dblNoHours11 = 0d;
            dblRate11 = 0d;
            dblAmount11 = 0d;
            strDescription12 = "";
            dblNoHours12 = 0d;
            dblRate12 = 0d;
            dblAmount12 = 0d;
            strDescription13 = "";
            dblNoHours13 = 0d;
            dblRate13 = 0d;
            dblAmount13 = 0d;
            strDescription14 = "";
            dblNoHours14 = 0d;
            dblRate14 = 0d;
            dblAmount14 = 0d;
            // Each string default has to be listed here explicitly; a string member left out of
            // this list starts as null instead of empty.
            strDescription15 = "";
            dblNoHours15 = 0d;
            dblRate15 = 0d;
            dblAmount15 = 0d;
            // Expenses and the non-taxable total also start at zero, so a fresh object has every
            // numeric member at 0.
            dblExpenses = 0d;
            dblNonTaxableAdditions = 0d;
            // The name starts empty while dblNonTaxableAdditions is 0, so an empty name next to a
            // nonzero amount can only come from what callers assign.
            strNonTaxableAdditionName = "";
        }
    }
}
