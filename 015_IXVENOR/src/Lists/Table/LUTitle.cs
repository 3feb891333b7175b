/*
 * Holds one title entry as read-write properties over private fields, which the setters store
 * without checks: a sort position, a modifiable flag, the title text, an integer gender value and
 * a previous-year key.
 */
using System.Data.SqlClient;
using GalneRen.Generic;

namespace IXVENOR.Lists.Table
{
    public class LUTitle
    {
        #region Variables
            private int _lngPKLUTitle                       = 0;
            private int _lngSortOrder                       = 0;
            /// <summary>
            /// Starts false, so a new entry is marked not modifiable until a caller sets it.
            /// </summary>
            private bool _blnModifiable                     = false;
            /// <summary>
            /// Has no initialiser, so it is null until the constructor sets it to an empty string,
            /// and a caller can still assign null afterwards.
            /// </summary>
            private string _strTitle;
            private int _lngGender                          = 0;
            private int _lngFKLUTitlePreviousYear           = 0;
        #endregion

        #region Properties
            public int lngPKLUTitle
            {
                get { return _lngPKLUTitle; }
                set { _lngPKLUTitle = value; }
            }
            public int lngSortOrder
            {
                get { return _lngSortOrder; }
                set { _lngSortOrder = value; }
            }
            public bool blnModifiable
            {
                get { return _blnModifiable; }
                set { _blnModifiable = value; }
            }
            public string strTitle
            {
                get { return _strTitle; }
                set { _strTitle = value; }
            }
            public int lngGender
            {
                get { return _lngGender; }
                set { _lngGender = value; }
            }
            public int lngFKLUTitlePreviousYear
            {
                get { return _lngFKLUTitlePreviousYear; }
                set { _lngFKLUTitlePreviousYear = value; }
            }
        #endregion
            /// <summary>
            /// Reapplies the field initialisers' defaults, except that the title becomes an empty
            /// string instead of null.
            /// </summary>
            public LUTitle()
            {
                #region Defaults
                    lngPKLUTitle = 0;
                    lngSortOrder = 0;
                    blnModifiable = false;
                    strTitle = "";
                    lngGender = 0;
                    lngFKLUTitlePreviousYear = 0;
                #endregion
            }
    }
}
