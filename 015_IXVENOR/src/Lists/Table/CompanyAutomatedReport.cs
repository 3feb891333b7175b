/*
 * Holds one record's values as ten public read-write properties, eight int and two bool, each
 * backed by a private field that its getter returns and its setter overwrites. No member checks,
 * converts or links values, so any int, including zero or a negative number, is stored as given.
 * The constructor writes a start value into every property, and callers then set what they need in
 * any order.
 */
namespace IXVENOR.Lists.Table
{
    public class CompanyAutomatedReport
    {
        /// <summary>
        /// Each private field below is read and written only through its matching property, so a
        /// change to a getter or setter changes every use of that property.
        /// </summary>
        private int m_lngPKCompanyAutomatedReport;
        public int lngPKCompanyAutomatedReport
        {
            get
            {
                return m_lngPKCompanyAutomatedReport;
            }
            set
            {
                m_lngPKCompanyAutomatedReport = value;
            }
        }

        private int m_lngFKCompany;
        public int lngFKCompany
        {
            get
            {
                return m_lngFKCompany;
            }
            set
            {
                m_lngFKCompany = value;
            }
        }

        private int m_lngReportNumber;
        public int lngReportNumber
        {
            get
            {
                return m_lngReportNumber;
            }
            set
            {
                m_lngReportNumber = value;
            }
        }

        /// <summary>
        /// This is a plain int, so the property accepts any int value; nothing here limits it to a
        /// named set.
        /// </summary>
        private int m_lngEnumAction;
        public int lngEnumAction
        {
            get
            {
                return m_lngEnumAction;
            }
            set
            {
                m_lngEnumAction = value;
            }
        }

        /// <summary>
        /// The two bool flags are independent: setting one never changes the other, and both may be
        /// true at once.
        /// </summary>
        private bool m_blnCheckingReport;
        public bool blnCheckingReport
        {
            get
            {
                return m_blnCheckingReport;
            }
            set
            {
                m_blnCheckingReport = value;
            }
        }

        private bool m_blnFinalReport;
        public bool blnFinalReport
        {
            get
            {
                return m_blnFinalReport;
            }
            set
            {
                m_blnFinalReport = value;
            }
        }

        private int m_lngFKLUPayFrequency;
        public int lngFKLUPayFrequency
        {
            get
            {
                return m_lngFKLUPayFrequency;
            }
            set
            {
                m_lngFKLUPayFrequency = value;
            }
        }

        private int m_lngenmRecipient;
        public int lngenmRecipient
        {
            get
            {
                return m_lngenmRecipient;
            }
            set
            {
                m_lngenmRecipient = value;
            }
        }

        /// <summary>
        /// This int sits beside the record's own key with no link enforced between them; equal
        /// values, zero or duplicates pass through unchanged.
        /// </summary>
        private int m_lngFKCompanyAutomatedReportPreviousYear;
        public int lngFKCompanyAutomatedReportPreviousYear
        {
            get
            {
                return m_lngFKCompanyAutomatedReportPreviousYear;
            }
            set
            {
                m_lngFKCompanyAutomatedReportPreviousYear = value;
            }
        }

        private int m_lngFKPayrollGroup;
        public int lngFKPayrollGroup
        {
            get
            {
                return m_lngFKPayrollGroup;
            }
            set
            {
                m_lngFKPayrollGroup = value;
            }
        }

        /// <summary>
        /// Assigns through the properties rather than the fields. Each value written equals the C#
        /// default for its type, so a new instance would still read 0 and false throughout without
        /// these lines.
        /// </summary>
        public CompanyAutomatedReport()
        {
            lngPKCompanyAutomatedReport = 0;
            lngFKCompany = 0;
            lngReportNumber = 0;
            lngEnumAction = 0;
            blnCheckingReport = false;
            blnFinalReport = false;
            lngFKLUPayFrequency = 0;
            lngenmRecipient = 0;
            lngFKCompanyAutomatedReportPreviousYear = 0;
            lngFKPayrollGroup = 0;
        }

    }

}
