/*
 * Holds one P46ExPat declaration for an employee as plain data: an integer key and employee key,
 * three flags, a statement, a start date, status, error and correlation text, and a previous-year
 * link, each behind a get/set property that stores the value unchanged. The constructor sets
 * integers to 0, flags to false, strings empty and the date to the shared default date. No member
 * checks a value or derives one value from another.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class P46ExPatDeclaration
    {
        #region "Private Variables"

        private int m_lngPKP46ExPatDeclaration;
        private int m_lngFKEmployee;
        /// <summary>
        /// The three flags are independent bools that start false; setting one never changes
        /// another.
        /// </summary>
        private bool m_blnEUCommonWealthCitizen;
        /// <summary>
        /// Starts empty, so it reads as an empty string rather than null on a new object.
        /// </summary>
        private string m_strStatement;
        private bool m_blnSLoan;
        private bool m_blnEPM6Scheme;
        /// <summary>
        /// Begins at the shared default date until a caller assigns a real start date.
        /// </summary>
        private System.DateTime m_dtmStartDate;
        /// <summary>
        /// Status, error and correlation text are separate strings with no link between them.
        /// Setting an error leaves the status unchanged, so callers must update both when they go
        /// together.
        /// </summary>
        private string m_strP46ExPatStatus;
        private string m_strP46ExPatError;
        private string m_strP46ExPatCorrelationID;
        /// <summary>
        /// Integer link named for a previous-year declaration; it starts at 0 and is never looked
        /// up here.
        /// </summary>
        private int m_lngFKP46ExPatDeclarationPreviousYear;

        #endregion

        #region "Class Properties"

        public int lngPKP46ExPatDeclaration
        {
            get
            {
                return m_lngPKP46ExPatDeclaration;
            }

            set
            {
                m_lngPKP46ExPatDeclaration = value;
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
        public bool blnEUCommonWealthCitizen
        {
            get
            {
                return m_blnEUCommonWealthCitizen;
            }

            set
            {
                m_blnEUCommonWealthCitizen = value;
            }
        }
        public string strStatement
        {
            get
            {
                return m_strStatement;
            }

            set
            {
                m_strStatement = value;
            }
        }
        public bool blnSLoan
        {
            get
            {
                return m_blnSLoan;
            }

            set
            {
                m_blnSLoan = value;
            }
        }
        public bool blnEPM6Scheme
        {
            get
            {
                return m_blnEPM6Scheme;
            }

            set
            {
                m_blnEPM6Scheme = value;
            }
        }
        public System.DateTime dtmStartDate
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
        public string strP46ExPatStatus
        {
            get
            {
                return m_strP46ExPatStatus;
            }

            set
            {
                m_strP46ExPatStatus = value;
            }
        }
        public string strP46ExPatError
        {
            get
            {
                return m_strP46ExPatError;
            }

            set
            {
                m_strP46ExPatError = value;
            }
        }
        public string strP46ExPatCorrelationID
        {
            get
            {
                return m_strP46ExPatCorrelationID;
            }

            set
            {
                m_strP46ExPatCorrelationID = value;
            }
        }
        public int lngFKP46ExPatDeclarationPreviousYear
        {
            get
            {
                return m_lngFKP46ExPatDeclarationPreviousYear;
            }

            set
            {
                m_lngFKP46ExPatDeclarationPreviousYear = value;
            }
        }


        #endregion

        #region "Constructors & Destructors"

        /// <summary>
        /// Sets each value through its property, so any check later placed in a setter would also
        /// apply to these starting values.
        /// </summary>
        public P46ExPatDeclaration()
        {
            lngPKP46ExPatDeclaration = 0;
            lngFKEmployee = 0;
            blnEUCommonWealthCitizen = false;
            strStatement = "";
            blnSLoan = false;
            blnEPM6Scheme = false;
            dtmStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strP46ExPatStatus = "";
            strP46ExPatError = "";
            strP46ExPatCorrelationID = "";
            lngFKP46ExPatDeclarationPreviousYear = 0;
        }

        #endregion
    }
}
