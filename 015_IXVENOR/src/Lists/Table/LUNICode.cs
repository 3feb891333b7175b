/*
 * Holds one NI code row: a key, a sort order, a modifiable flag, the code text and a key value
 * named for the previous year, each a plain get/set property over a private field.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class LUNICode
    {
        private int mlngPKLUNICode;
        private int mlngSortOrder;
        private Boolean mblnModifiable;
        private string mstrNICode;
        private int mlngFKLUNICodePreviousYear;

        public int lngPKLUNICode
        {
            get { return mlngPKLUNICode; }
            set { mlngPKLUNICode = value; }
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

        public string strNICode
        {
            get { return mstrNICode; }
            set { mstrNICode = value; }
        }

        public int lngFKLUNICodePreviousYear
        {
            get { return mlngFKLUNICodePreviousYear; }
            set { mlngFKLUNICodePreviousYear = value; }
        }

        public LUNICode()
        {
            lngPKLUNICode = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            // The code starts as an empty string, not null, so callers can read strNICode without
            // a null check until something assigns null to it.
            strNICode = "";
            lngFKLUNICodePreviousYear = 0;
        }
    }
}
