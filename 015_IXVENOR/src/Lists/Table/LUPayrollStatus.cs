/*
 * Holds one payroll status row as a mutable object. Each of its six private fields sits behind a
 * get/set property that does no checking, and the constructor gives every field a starting value.
 */
namespace IXVENOR.Lists.Table
{
    public class LUPayrollStatus
    {
        private int intpklupayrollstatus;
        private int intsortorder;
        private bool blnmodifiable;
        private string strpayrollstatus;
        private int intenmpayrollstatus;
        /// <summary>
        /// This integer link is named for the previous year. It is 0 after construction, and
        /// nothing here checks its value against anything else.
        /// </summary>
        private int intfklupayrollstatusprevioyear;

        public int lngPKLUPayrollStatus
        {
            get { return intpklupayrollstatus; }
            set { intpklupayrollstatus = value; }
        }
        public int lngSortOrder
        {
            get { return intsortorder; }
            set { intsortorder = value; }
        }
        public bool blnModifiable
        {
            get { return blnmodifiable; }
            set { blnmodifiable = value; }
        }
        public string strPayrollStatus
        {
            get { return strpayrollstatus; }
            set { strpayrollstatus = value; }
        }
        public int lngenmPayrollStatus
        {
            get { return intenmpayrollstatus; }
            set { intenmpayrollstatus = value; }
        }
        public int lngFKLUPayrollStatusPreviousYear
        {
            get { return intfklupayrollstatusprevioyear; }
            set { intfklupayrollstatusprevioyear = value; }
        }
        /// <summary>
        /// The constructor assigns through the properties, so ints start at 0, the flag starts at
        /// false, and strPayrollStatus starts as an empty string rather than null.
        /// </summary>
        public LUPayrollStatus()
        {
            lngPKLUPayrollStatus = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            strPayrollStatus = "";
            lngenmPayrollStatus = 0;
            lngFKLUPayrollStatusPreviousYear = 0;
        }
    }
}
