/*
 * Holds one LUActivityType row as a plain mutable object, with each private field exposed through
 * a pass-through property that does no validation. It has no DateTime members and does without the
 * System import. The constructor sets the two strings to empty and every other property to zero or
 * false.
 */
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class LUActivityType
    {
        // Private variables
        int mLUActivityType;
        string mActivityTypeName;
        string mDescription;
        bool mModifiable;
        bool mCanBeGlobal;
        /// <summary>
        /// Stored as a signed int, so a negative value can be held; no range is enforced here.
        /// </summary>
        int mPositionRelativeToPayslipDate;
        /// <summary>
        /// The menm fields are plain ints with no check against any named set of values.
        /// </summary>
        int menmRescheduleAction;
        int menmDefaultAction;
        int mSortOrder;
        int mLUActivityTypePreviousYear;

        public int lngPKLUActivityType
        {
            get { return mLUActivityType; }
            set { mLUActivityType = value; }
        }
        public string strActivityTypeName
        {
            get { return mActivityTypeName; }
            set { mActivityTypeName = value; }
        }
        public string strDescription
        {
            get { return mDescription; }
            set { mDescription = value; }
        }
        public bool blnModifiable
        {
            get { return mModifiable; }
            set { mModifiable = value; }
        }
        public bool blnCanBeGlobal
        {
            get { return mCanBeGlobal; }
            set { mCanBeGlobal = value; }
        }
        public int lngPositionRelativeToPayslipDate
        {
            get { return mPositionRelativeToPayslipDate; }
            set { mPositionRelativeToPayslipDate = value; }
        }
        public int lngenmRescheduleAction
        {
            get { return menmRescheduleAction; }
            set { menmRescheduleAction = value; }
        }
        public int lngenmDefaultAction
        {
            get { return menmDefaultAction; }
            set { menmDefaultAction = value; }
        }
        public int lngSortOrder
        {
            get { return mSortOrder; }
            set { mSortOrder = value; }
        }
        public int lngFKLUActivityTypePreviousYear
        {
            get { return mLUActivityTypePreviousYear; }
            set { mLUActivityTypePreviousYear = value; }
        }


        /// <summary>
        /// Assigns through the properties. strActivityTypeName and strDescription start empty
        /// rather than null, while the int and bool lines repeat the language defaults.
        /// </summary>
        public LUActivityType()
        {
            lngPKLUActivityType = 0;
            strActivityTypeName = "";
            strDescription = "";
            blnModifiable = false;
            blnCanBeGlobal = false;
            lngPositionRelativeToPayslipDate = 0;
            lngenmRescheduleAction = 0;
            lngenmDefaultAction = 0;
            lngSortOrder = 0;
            lngFKLUActivityTypePreviousYear = 0;
        }

    }

}
