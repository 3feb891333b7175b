/*
 * Holds one employee loan record as plain data: thirteen private fields, each behind a get/set
 * property that stores and returns the value unchanged. The constructor gives every property its
 * starting value: zero for the numbers and the shared
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING for the dates. No member checks a range or ties
 * one amount or date to another, so any such rule has to be kept by the code that fills the
 * object.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class EmployeeLoanBenefitInKind
    {
        #region "Private Variables"

        /// <summary>
        /// Key of this record; it reads 0 after construction until a caller assigns it, so code
        /// reading it cannot tell an unassigned key from one that was set to 0.
        /// </summary>
        private int m_lngPKEmployeeLoanBenefitInKind;
        private int m_lngFKEmployee;
        /// <summary>
        /// Stored exactly as given; nothing here rejects a count of 0 or a negative count.
        /// </summary>
        private int m_lngNumberOfJointBorrowers;
        /// <summary>
        /// The start, end and maximum balances are independent fields, so a start of 5000, an end
        /// of 3000 and a maximum of 1000 are all kept as set, even though the maximum is below
        /// both.
        /// </summary>
        private double m_dblAmountOutstandingAtStartOfYear;
        private double m_dblAmountOutstandingAtEndOfYear;
        private double m_dblMaximumAmountOutstanding;
        private double m_dblInterestPaidInYear;
        /// <summary>
        /// Both loan dates begin at the shared default date, and the class does not require the
        /// discharge date to come after the date the loan was made.
        /// </summary>
        private System.DateTime m_dtmDateLoanMade;
        private System.DateTime m_dtmDateLoanDischarged;
        /// <summary>
        /// Held as an assigned value rather than worked out from the balances, interest or dates,
        /// so changing any of those leaves this figure as it was.
        /// </summary>
        private double m_dblCashEquivalentOfLoan;
        private System.DateTime m_dtmCreated;
        private System.DateTime m_dtmModified;
        /// <summary>
        /// Integer link named for a previous-year record; it starts at 0, and the class never looks
        /// it up or checks it.
        /// </summary>
        private int m_lngFKEmployeeLoanBenefitInKindPreviousYear;

        #endregion

        #region "Class Properties"

        public int lngPKEmployeeLoanBenefitInKind
        {
            get
            {
                return m_lngPKEmployeeLoanBenefitInKind;
            }

            set
            {
                m_lngPKEmployeeLoanBenefitInKind = value;
            }
        }
        public int lngFKEmployee
        {
            get
            {
                return m_lngFKEmployee;
            }

            set
            {
                m_lngFKEmployee = value;
            }
        }
        public int lngNumberOfJointBorrowers
        {
            get
            {
                return m_lngNumberOfJointBorrowers;
            }

            set
            {
                m_lngNumberOfJointBorrowers = value;
            }
        }
        public double dblAmountOutstandingAtStartOfYear
        {
            get
            {
                return m_dblAmountOutstandingAtStartOfYear;
            }

            set
            {
                m_dblAmountOutstandingAtStartOfYear = value;
            }
        }
        public double dblAmountOutstandingAtEndOfYear
        {
            get
            {
                return m_dblAmountOutstandingAtEndOfYear;
            }

            set
            {
                m_dblAmountOutstandingAtEndOfYear = value;
            }
        }
        public double dblMaximumAmountOutstanding
        {
            get
            {
                return m_dblMaximumAmountOutstanding;
            }

            set
            {
                m_dblMaximumAmountOutstanding = value;
            }
        }
        public double dblInterestPaidInYear
        {
            get
            {
                return m_dblInterestPaidInYear;
            }

            set
            {
                m_dblInterestPaidInYear = value;
            }
        }
        public System.DateTime dtmDateLoanMade
        {
            get
            {
                return m_dtmDateLoanMade;
            }

            set
            {
                m_dtmDateLoanMade = value;
            }
        }
        public System.DateTime dtmDateLoanDischarged
        {
            get
            {
                return m_dtmDateLoanDischarged;
            }

            set
            {
                m_dtmDateLoanDischarged = value;
            }
        }
        public double dblCashEquivalentOfLoan
        {
            get
            {
                return m_dblCashEquivalentOfLoan;
            }

            set
            {
                m_dblCashEquivalentOfLoan = value;
            }
        }
        public System.DateTime dtmCreated
        {
            get
            {
                return m_dtmCreated;
            }

            set
            {
                m_dtmCreated = value;
            }
        }
        public System.DateTime dtmModified
        {
            get
            {
                return m_dtmModified;
            }

            set
            {
                m_dtmModified = value;
            }
        }
        public int lngFKEmployeeLoanBenefitInKindPreviousYear
        {
            get
            {
                return m_lngFKEmployeeLoanBenefitInKindPreviousYear;
            }

            set
            {
                m_lngFKEmployeeLoanBenefitInKindPreviousYear = value;
            }
        }


        #endregion

        #region "Constructors & Destructors"

        /// <summary>
        /// Sets each value through its property rather than its field, so any check later put in a
        /// setter would also run on these starting values.
        /// </summary>
        public EmployeeLoanBenefitInKind()
        {
            lngPKEmployeeLoanBenefitInKind = 0;
            lngFKEmployee = 0;
            lngNumberOfJointBorrowers = 0;
            dblAmountOutstandingAtStartOfYear = 0;
            dblAmountOutstandingAtEndOfYear = 0;
            dblMaximumAmountOutstanding = 0;
            dblInterestPaidInYear = 0;
            dtmDateLoanMade = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateLoanDischarged = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblCashEquivalentOfLoan = 0;
            dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmModified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKEmployeeLoanBenefitInKindPreviousYear = 0;
        }

        #endregion
    }
}
