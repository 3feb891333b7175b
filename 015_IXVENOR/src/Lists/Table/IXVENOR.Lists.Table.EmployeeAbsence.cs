/*
 * Holds one absence record as plain fields: integers, a start and end date, a description, a
 * double amount and a flag. Each field is exposed by a property that only gets or sets it, with no
 * checks and no derived values. The constructor gives every member a starting value, and takes
 * both dates from a shared default constant rather than leaving them at DateTime's own default.
 */
using System;
using System.Data.OleDb;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table {
    // Datalist EmployeeAbsence
    public class EmployeeAbsence {
        private int m_lngPKEmployeeAbsence;
        private int m_lngFKEmployee;
        private int m_lngenmAbsenceType;
        /// <summary>
        /// Nothing here requires the end date to fall on or after the start date, so a record with
        /// the dates reversed is stored as given.
        /// </summary>
        private DateTime m_dtmAbsenceStartDate;
        private DateTime m_dtmAbsenceEndDate;
        /// <summary>
        /// Starts as an empty string, but the setter accepts null, so code reading this property
        /// cannot assume it holds a string.
        /// </summary>
        private string m_strAbsenceDescription;
        private Double m_dblERPensionContributionBeforeStatutoryLeave;
        private bool m_blnERPensionPercentageBeforeStatutoryLeave;
        private int m_lngFKEmployeeAbsencePreviousYear;
        public int lngPKEmployeeAbsence { get { return m_lngPKEmployeeAbsence; } set { m_lngPKEmployeeAbsence = value;  } }
        public int lngFKEmployee { get { return m_lngFKEmployee; } set { m_lngFKEmployee = value;  } }
        public int lngenmAbsenceType { get { return m_lngenmAbsenceType; } set { m_lngenmAbsenceType = value;  } }
        public DateTime dtmAbsenceStartDate { get { return m_dtmAbsenceStartDate; } set { m_dtmAbsenceStartDate = value;  } }
        public DateTime dtmAbsenceEndDate { get { return m_dtmAbsenceEndDate; } set { m_dtmAbsenceEndDate = value;  } }
        public string strAbsenceDescription { get { return m_strAbsenceDescription; } set { m_strAbsenceDescription = value;  } }
        public Double dblERPensionContributionBeforeStatutoryLeave { get { return m_dblERPensionContributionBeforeStatutoryLeave; } set { m_dblERPensionContributionBeforeStatutoryLeave = value;  } }
        public bool blnERPensionPercentageBeforeStatutoryLeave { get { return m_blnERPensionPercentageBeforeStatutoryLeave; } set { m_blnERPensionPercentageBeforeStatutoryLeave = value;  } }
        public int lngFKEmployeeAbsencePreviousYear { get { return m_lngFKEmployeeAbsencePreviousYear; } set { m_lngFKEmployeeAbsencePreviousYear = value;  } }

        public EmployeeAbsence() {
            lngPKEmployeeAbsence = 0;
            lngFKEmployee = 0;
            lngenmAbsenceType = 0;
            // Both dates start at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, so a record
            // whose dates were never set holds that same constant in each date field.
            dtmAbsenceStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAbsenceEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Empty string rather than null, so string operations on a freshly built instance do
            // not throw.
            strAbsenceDescription = "";
            // The double starts at zero and the flag beside it starts false; the class does not
            // tie the meaning of one to the other.
            dblERPensionContributionBeforeStatutoryLeave = 0.0;
            blnERPensionPercentageBeforeStatutoryLeave = false;
            lngFKEmployeeAbsencePreviousYear = 0;
        }
    }
}
