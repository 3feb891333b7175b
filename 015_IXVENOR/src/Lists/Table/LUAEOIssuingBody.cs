/*
 * Holds one row of a lookup list: an integer key, a text value and an integer link named for the
 * previous year's row, each in a private field behind a get/set property that passes the value
 * through. The constructor starts both integers at 0 and the string empty.
 */
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class LUAEOIssuingBody
    {
        #region "Private Variables"

        private int m_lngPKLUAEOIssuingBody;
        private string m_strAEOIssuingBody;
        /// <summary>
        /// Starts at 0 and is only stored; the class does not check that it refers to any other
        /// row.
        /// </summary>
        private int m_lngFKLUAEOIssuingBodyPreviousYear;

        #endregion

        #region "Class Properties"

        public int lngPKLUAEOIssuingBody
        {
            get
            {
                return m_lngPKLUAEOIssuingBody;
            }

            set
            {
                m_lngPKLUAEOIssuingBody = value;
            }
        }
        public string strAEOIssuingBody
        {
            get
            {
                return m_strAEOIssuingBody;
            }

            set
            {
                m_strAEOIssuingBody = value;
            }
        }
        public int lngFKLUAEOIssuingBodyPreviousYear
        {
            get
            {
                return m_lngFKLUAEOIssuingBodyPreviousYear;
            }

            set
            {
                m_lngFKLUAEOIssuingBodyPreviousYear = value;
            }
        }


        #endregion

        #region "Constructors & Destructors"

        public LUAEOIssuingBody()
        {
            lngPKLUAEOIssuingBody = 0;
            strAEOIssuingBody = "";
            lngFKLUAEOIssuingBodyPreviousYear = 0;
        }

        #endregion
    }
}
