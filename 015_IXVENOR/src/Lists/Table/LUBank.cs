/*
 * Holds one bank lookup row as plain get/set storage: sort position, a modifiable flag, name, sort
 * code, branch and a previous-year link. The constructor sets the integers to 0, the strings to
 * empty and blnModifiable to false.
 */
namespace IXVENOR.Lists.Table
{
    public class LUBank
    {
        #region private variables

        private int _lngPKLUBank;
        private int _lngSortOrder;
        private bool _blnModifiable;
        private string _strBankName;
        /// <summary>
        /// The sort code is a string, so leading zeros and any separators survive exactly as
        /// supplied, and its format is not checked here.
        /// </summary>
        private string _strBankSortCode;
        private string _strBankBranch;
        private int _lngFKLUBankPreviousYear;

        #endregion private variables.

        #region public variables

        public int lngPKLUBank { get { return _lngPKLUBank; } set { _lngPKLUBank = value; } }
        public int lngSortOrder { get { return _lngSortOrder; } set { _lngSortOrder = value; } }
        public bool blnModifiable { get { return _blnModifiable; } set { _blnModifiable = value; } }
        public string strBankName { get { return _strBankName; } set { _strBankName = value; } }
        public string strBankSortCode { get { return _strBankSortCode; } set { _strBankSortCode = value; } }
        public string strBankBranch { get { return _strBankBranch; } set { _strBankBranch = value; } }
        public int lngFKLUBankPreviousYear { get { return _lngFKLUBankPreviousYear; } set { _lngFKLUBankPreviousYear = value; } }

        #endregion public variables

        public LUBank()
        {
            _lngPKLUBank = 0;
            _lngSortOrder = 0;
            // A new row starts as not modifiable, so blnModifiable stays false unless a caller
            // sets it to true.
            _blnModifiable = false;
            _strBankName = "";
            _strBankSortCode = "";
            _strBankBranch = "";
            _lngFKLUBankPreviousYear = 0;
        }

    }
}
