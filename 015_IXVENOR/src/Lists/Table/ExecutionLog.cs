/*
 * Holds one execution log record: a key, a code string, a creation date and a user key, each in a
 * private field behind a get/set property that passes the value through unchanged. The constructor
 * starts the numbers at 0, the string empty and the date at the shared default date constant.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class ExecutionLog
    {
        #region "Private Variables"

        private int m_lngPKExecutionLog;
        private string m_strExecutionCode;
        private System.DateTime m_dtmCreated;
        private int m_lngFKUser;

        #endregion

        #region "Class Properties"

        public int lngPKExecutionLog
        {
            get
            {
                return m_lngPKExecutionLog;
            }

            set
            {
                m_lngPKExecutionLog = value;
            }
        }
        public string strExecutionCode
        {
            get
            {
                return m_strExecutionCode;
            }

            set
            {
                m_strExecutionCode = value;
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
        public int lngFKUser
        {
            get
            {
                return m_lngFKUser;
            }

            set
            {
                m_lngFKUser = value;
            }
        }


        #endregion

        #region "Constructors & Destructors"

        public ExecutionLog()
        {
            lngPKExecutionLog = 0;
            // Starts as an empty string rather than null, so a new object's code can be read and
            // compared without a null check until a caller assigns null.
            strExecutionCode = "";
            dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKUser = 0;
        }

        #endregion
    }
}
