/*
 * Holds one default addition as eleven on/off flags, an integer payment type and three integer
 * identifiers. The flags are independent Booleans; nothing here stops contradictory combinations,
 * and the class never reads them. The constructor clears every flag, so a fresh addition has all
 * eleven switched off and payment type 0.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class DefaultAddition
    {
        private Int32 _lngPKDefaultAddition;
        /// <summary>
        /// This class uses lngFKDefaultCompany where the other table classes here use lngFKCompany,
        /// so code that maps columns by name must handle it separately.
        /// </summary>
        private Int32 _lngFKDefaultCompany;
        private Int32 _lngFKDefaultAdditionPreviousYear;
        private Boolean _blnTax;
        private Boolean _blnNIC;
        private Boolean _blnPension;
        private Boolean _blnGrossUp;
        private Boolean _blnHoliday;
        private Boolean _blnHolidayCredits;
        private Boolean _blnCISDedn;
        private Boolean _blnUmbrellaExp;
        private Boolean _blnVar;
        private Boolean _blnAttachableEarnings;
        private Boolean _blnQualifyingEarnings;
        /// <summary>
        /// A plain Int32, so any integer is stored; 0 is the starting value and no range check
        /// applies.
        /// </summary>
        private Int32 _lngenmPaymentType;

        public Int32 lngPKDefaultAddition { get => _lngPKDefaultAddition; set => _lngPKDefaultAddition = value; }
        public Int32 lngFKDefaultCompany { get => _lngFKDefaultCompany; set => _lngFKDefaultCompany = value; }
        public Int32 lngFKDefaultAdditionPreviousYear { get => _lngFKDefaultAdditionPreviousYear; set => _lngFKDefaultAdditionPreviousYear = value; }
        public Boolean blnTax { get => _blnTax; set => _blnTax = value; }
        public Boolean blnNIC { get => _blnNIC; set => _blnNIC = value; }
        public Boolean blnPension { get => _blnPension; set => _blnPension = value; }
        public Boolean blnGrossUp { get => _blnGrossUp; set => _blnGrossUp = value; }
        public Boolean blnHoliday { get => _blnHoliday; set => _blnHoliday = value; }
        public Boolean blnHolidayCredits { get => _blnHolidayCredits; set => _blnHolidayCredits = value; }
        public Boolean blnCISDedn { get => _blnCISDedn; set => _blnCISDedn = value; }
        public Boolean blnUmbrellaExp { get => _blnUmbrellaExp; set => _blnUmbrellaExp = value; }
        public Boolean blnVar { get => _blnVar; set => _blnVar = value; }
        public Boolean blnAttachableEarnings { get => _blnAttachableEarnings; set => _blnAttachableEarnings = value; }
        public Boolean blnQualifyingEarnings { get => _blnQualifyingEarnings; set => _blnQualifyingEarnings = value; }
        public Int32 lngenmPaymentType { get => _lngenmPaymentType; set => _lngenmPaymentType = value; }

        public DefaultAddition()
        {
            lngPKDefaultAddition = 0;
            lngFKDefaultCompany = 0;
            lngFKDefaultAdditionPreviousYear = 0;
            // Every flag starts false, which is also the C# default for Boolean, so removing any
            // of these lines changes no value.
            blnTax = false;
            blnNIC = false;
            blnPension = false;
            blnGrossUp = false;
            blnHoliday = false;
            blnHolidayCredits = false;
            blnCISDedn = false;
            blnUmbrellaExp = false;
            blnVar = false;
            blnAttachableEarnings = false;
            blnQualifyingEarnings = false;
            lngenmPaymentType = 0;
        }
    }
}
