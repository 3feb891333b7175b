/*
 * Stores one pension scheme type row: a key, a sort order, a modifiable flag, a description, two
 * flags named for main and additional pension, an int scheme-type value and a key value named for
 * the previous year. Every property simply reads or writes its backing field. No rule links the
 * two pension flags, so both may be true, or both false, unless callers prevent it.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class LUPensionSchemeType
    {
        private int mlngPKLUPensionSchemeType;
        private int mlngSortOrder;
        private Boolean mblnModifiable;
        private string mstrDescription;
        private Boolean mblnMainPension;
        private Boolean mblnAdditionalPension;
        /// <summary>
        /// Kept as a plain int, so any integer is accepted; converting it to or from an enum is
        /// left to the code that uses this class.
        /// </summary>
        private int mlngenmPensionSchemeType;
        private int mlngFKLUPensionSchemeTypePreviousYear;

        public int lngPKLUPensionSchemeType
        {
            get { return mlngPKLUPensionSchemeType; }
            set { mlngPKLUPensionSchemeType = value; }
        }

        public int lngSortOrder
        {
            get { return mlngSortOrder; }
            set { mlngSortOrder = value; }
        }

        public Boolean blnModifiable
        {
            get { return mblnModifiable; }
            set { mblnModifiable = value; }
        }

        public string strDescription
        {
            get { return mstrDescription; }
            set { mstrDescription = value; }
        }

        public Boolean blnMainPension
        {
            get { return mblnMainPension; }
            set { mblnMainPension = value; }
        }

        public Boolean blnAdditionalPension
        {
            get { return mblnAdditionalPension; }
            set { mblnAdditionalPension = value; }
        }

        public int lngenmPensionSchemeType
        {
            get { return mlngenmPensionSchemeType; }
            set { mlngenmPensionSchemeType = value; }
        }

        public int lngFKLUPensionSchemeTypePreviousYear
        {
            get { return mlngFKLUPensionSchemeTypePreviousYear; }
            set { mlngFKLUPensionSchemeTypePreviousYear = value; }
        }

        /// <summary>
        /// Starts every number at 0, every flag at false and the description at an empty string.
        /// </summary>
        public LUPensionSchemeType()
        {
            lngPKLUPensionSchemeType = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            strDescription = "";
            blnMainPension = false;
            blnAdditionalPension = false;
            lngenmPensionSchemeType = 0;
            lngFKLUPensionSchemeTypePreviousYear = 0;
        }
    }
}
