/*
 * Carries one batch-number record as three plain values: two integers and a path string. It has no
 * checks or logic, and callers set and read the properties directly.
 */
namespace IXVENOR.Lists.Table
{
    public class BatchNumber
    {
        #region Members

        int _lngPKBatchNumber;
        int _lngBatchNumber;
        string _strDefaultPath;
        #endregion

        #region Properties

        public int lngPKBatchNumber { get { return _lngPKBatchNumber; } set { _lngPKBatchNumber = value; } }

        public int lngBatchNumber { get { return _lngBatchNumber; } set { _lngBatchNumber = value; } }

        public string strDefaultPath { get { return _strDefaultPath; } set { _strDefaultPath = value; } }
        #endregion


        #region Constructor
        /// <summary>
        /// Starts the path as an empty string, so it is not null unless a caller later assigns
        /// null.
        /// </summary>
        public BatchNumber()
        {
            this.lngPKBatchNumber = 0;
            this.lngBatchNumber = 0;
            this.strDefaultPath = "";
        }
        #endregion

    }
}
