/*
 * Holds one record of settings as plain fields: three integers and seven boolean flags. Each field
 * is read and written through a property that only gets or sets it. A new instance starts with
 * every integer at zero and every flag false, so any property a caller never sets keeps that
 * value.
 */
using System.Data.OleDb;
using GalneRen.Generic.Constants;



namespace IXVENOR.Lists.Table {
    // Datalist DefaultDeduction
    public class DefaultDeduction {
        /// <summary>
        /// The integer fields accept any int value, including zero and negatives; nothing in the
        /// class checks them.
        /// </summary>
        private int m_lngPKDefaultDeduction;
        private int m_lngFKDefaultCompany;
        private int m_lngFKDefaultDeductionPreviousYear;
        /// <summary>
        /// The seven flags are independent of each other; the class enforces no combination among
        /// them.
        /// </summary>
        private bool m_blnTax;
        private bool m_blnNIC;
        private bool m_blnPension;
        private bool m_blnHoliday;
        private bool m_blnHolidayCredits;
        private bool m_blnQualifyingEarnings;
        private bool m_blnBACSDeduction;
        // Properties
        public int lngPKDefaultDeduction { get { return m_lngPKDefaultDeduction; } set { m_lngPKDefaultDeduction = value;  } }
        public int lngFKDefaultCompany { get { return m_lngFKDefaultCompany; } set { m_lngFKDefaultCompany = value;  } }
        public int lngFKDefaultDeductionPreviousYear { get { return m_lngFKDefaultDeductionPreviousYear; } set { m_lngFKDefaultDeductionPreviousYear = value;  } }
        public bool blnTax { get { return m_blnTax; } set { m_blnTax = value;  } }
        public bool blnNIC { get { return m_blnNIC; } set { m_blnNIC = value;  } }
        public bool blnPension { get { return m_blnPension; } set { m_blnPension = value;  } }
        public bool blnHoliday { get { return m_blnHoliday; } set { m_blnHoliday = value;  } }
        public bool blnHolidayCredits { get { return m_blnHolidayCredits; } set { m_blnHolidayCredits = value;  } }
        public bool blnQualifyingEarnings { get { return m_blnQualifyingEarnings; } set { m_blnQualifyingEarnings = value;  } }
        public bool blnBACSDeduction { get { return m_blnBACSDeduction; } set { m_blnBACSDeduction = value;  } }

        /// <summary>
        /// Assigns through the properties, which gives the same result as setting the fields
        /// because each setter only stores its value; these values also match the fields' defaults.
        /// </summary>
        public DefaultDeduction() {
            lngPKDefaultDeduction = 0;
            lngFKDefaultCompany = 0;
            lngFKDefaultDeductionPreviousYear = 0;
            blnTax = false;
            blnNIC = false;
            blnPension = false;
            blnHoliday = false;
            blnHolidayCredits = false;
            blnQualifyingEarnings = false;
            blnBACSDeduction = false;
        }
    }
}
