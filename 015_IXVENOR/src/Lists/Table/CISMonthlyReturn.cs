/*
 * Holds one row of monthly return data in memory: two int keys and five flags, each exposed
 * through a get/set property that reads and writes its private backing field with no checks. The
 * parameterless constructor sets every property to 0 or false, so a new instance has no company
 * value and every indicator off until a caller sets them.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class CISMonthlyReturn
    {
        private int mlngPKCISMonthlyReturn;
        private int mlngFKCompany;
        private Boolean mblnNilReturnIndicator;
        private Boolean mblnEmploymentStatus;
        private Boolean mblnSubcontractorVerification;
        private Boolean mblnInformationCorrect;
        private Boolean mblnInactivityIndicator;
        /// <summary>
        /// Set only through its property; nothing in this class ties it to another row, and it
        /// stays 0 until assigned.
        /// </summary>
        private int mlngFKCISMonthlyReturnPreviousYear;

        public int lngPKCISMonthlyReturn
        {
            get { return mlngPKCISMonthlyReturn; }
            set { mlngPKCISMonthlyReturn = value; }
        }

        public int lngFKCompany
        {
            get { return mlngFKCompany; }
            set { mlngFKCompany = value; }
        }

        public Boolean blnNilReturnIndicator
        {
            get { return mblnNilReturnIndicator; }
            set { mblnNilReturnIndicator = value; }
        }

        public Boolean blnEmploymentStatus
        {
            get { return mblnEmploymentStatus; }
            set { mblnEmploymentStatus = value; }
        }

        public Boolean blnSubcontractorVerification
        {
            get { return mblnSubcontractorVerification; }
            set { mblnSubcontractorVerification = value; }
        }

        public Boolean blnInformationCorrect
        {
            get { return mblnInformationCorrect; }
            set { mblnInformationCorrect = value; }
        }

        public Boolean blnInactivityIndicator
        {
            get { return mblnInactivityIndicator; }
            set { mblnInactivityIndicator = value; }
        }

        public int lngFKCISMonthlyReturnPreviousYear
        {
            get { return mlngFKCISMonthlyReturnPreviousYear; }
            set { mlngFKCISMonthlyReturnPreviousYear = value; }
        }

        /// <summary>
        /// Assigns through the properties, not the fields directly. The result matches the C# field
        /// defaults, written out so each starting value is visible.
        /// </summary>
        public CISMonthlyReturn()
        {
            lngPKCISMonthlyReturn = 0;
            lngFKCompany = 0;
            blnNilReturnIndicator = false;
            blnEmploymentStatus = false;
            blnSubcontractorVerification = false;
            blnInformationCorrect = false;
            blnInactivityIndicator = false;
            lngFKCISMonthlyReturnPreviousYear = 0;
        }
    }
}
