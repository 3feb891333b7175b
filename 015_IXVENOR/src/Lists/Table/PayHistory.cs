/*
 * Holds one dated set of pay figures as a mutable record linked by int ids. It carries a start
 * date, a salaried flag, rate, hours, salary and an int calculation code. Each value sits behind a
 * plain get/set property. The constructor resets the numbers to zero, the flag to false and the
 * date to a shared default.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PayHistory
    {
        private int m_lngPKPayHistory;

        private int m_lngFKEmployee;

        private int m_lngFKPayFrequency;

        private DateTime m_dtmStartDate;

        /// <summary>
        /// Nothing ties this flag to the amounts below. Setting it true does not clear dblPayRate
        /// or dblStdHours, and setting it false does not clear dblSalary, so a reader must decide
        /// which amounts apply.
        /// </summary>
        private bool m_blnSalaried;

        private double m_dblPayRate;

        private double m_dblStdHours;

        /// <summary>
        /// This is stored on its own and is not computed from dblPayRate and dblStdHours. Setting a
        /// rate of 10 and hours of 40 leaves this at 0 until it is assigned.
        /// </summary>
        private double m_dblSalary;

        /// <summary>
        /// This is a plain int code. The setter accepts any int, and a fresh instance carries 0.
        /// </summary>
        private int m_lngCalculationType;

        /// <summary>
        /// The properties only read and write their backing fields. They do not validate, round, or
        /// notify anything when a value changes.
        /// </summary>
        public int lngPKPayHistory
        {
            get
            {
                return m_lngPKPayHistory;
            }

            set
            {
                m_lngPKPayHistory = value;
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

        public int lngFKPayFrequency
        {
            get
            {
                return m_lngFKPayFrequency;
            }

            set
            {
                m_lngFKPayFrequency = value;
            }
        }

        public DateTime dtmStartDate
        {
            get
            {
                return m_dtmStartDate;
            }

            set
            {
                m_dtmStartDate = value;
            }
        }

        public bool blnSalaried
        {
            get
            {
                return m_blnSalaried;
            }

            set
            {
                m_blnSalaried = value;
            }
        }

        public double dblPayRate
        {
            get
            {
                return m_dblPayRate;
            }

            set
            {
                m_dblPayRate = value;
            }
        }

        public double dblStdHours
        {
            get
            {
                return m_dblStdHours;
            }

            set
            {
                m_dblStdHours = value;
            }
        }

        public double dblSalary
        {
            get
            {
                return m_dblSalary;
            }

            set
            {
                m_dblSalary = value;
            }
        }

        public int lngCalculationType
        {
            get
            {
                return m_lngCalculationType;
            }

            set
            {
                m_lngCalculationType = value;
            }
        }

        public PayHistory()
        {
            lngPKPayHistory = 0;

            lngFKEmployee = 0;

            lngFKPayFrequency = 0;

            // The start date begins at the clsDefaultColumnValues constant rather than
            // default(DateTime). A start date that was never assigned therefore compares equal to
            // that constant.
            dtmStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            blnSalaried = false;

            dblPayRate = 0d;

            dblStdHours = 0d;

            dblSalary = 0d;

            lngCalculationType = 0;

        }

    }
}
