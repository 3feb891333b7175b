/*
 * Carries four integer values as read-write properties over private fields with no validation: its
 * own key, a bureau key, a bank account key and a previous-year key.
 */
using System.Data.SqlClient;
using GalneRen.Generic;

namespace IXVENOR.Lists.Table
{
    public class BureauBankAccount
    {
        #region Variables
            private int  _lngPKBureauBankAccount            = 0;
            private int  _lngFKBureau                       = 0;
            private int  _lngFKBankAccount                  = 0;
            /// <summary>
            /// Zero is the starting value here, as for the other keys, and the setter accepts any
            /// int, including negatives.
            /// </summary>
            private int _lngFKBureauBankAccountPreviousYear = 0;
        #endregion

        #region Properties
            public int lngPKBureauBankAccount
            {
                get { return _lngPKBureauBankAccount; }
                set { _lngPKBureauBankAccount = value; }
            }
            public int lngFKBureau
            {
                get { return _lngFKBureau; }
                set { _lngFKBureau = value; }
            }
            public int lngFKBankAccount
            {
                get { return _lngFKBankAccount; }
                set { _lngFKBankAccount = value; }
            }
            public int lngFKBureauBankAccountPreviousYear
            {
                get { return _lngFKBureauBankAccountPreviousYear; }
                set { _lngFKBureauBankAccountPreviousYear = value; }
            }
        #endregion

        /// <summary>
        /// Sets every key back to zero through the setters, the same values the field initialisers
        /// already gave, so a new instance starts with all four at zero.
        /// </summary>
        public BureauBankAccount()
        {
            lngPKBureauBankAccount = 0;
            lngFKBureau = 0;
            lngFKBankAccount = 0;
            lngFKBureauBankAccountPreviousYear = 0;
        }
    }
}
