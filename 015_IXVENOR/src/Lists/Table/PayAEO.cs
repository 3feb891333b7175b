/*
 * Holds one record's keys, amounts, dates, reason and ID as mutable properties, each a plain get
 * and set over a private field with no checks, rounding or change events. Ints and doubles start
 * at 0, the two strings at empty and both dates at the shared
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING. No field depends on another, so callers can
 * fill and read them in any order.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PayAEO
    {
        //Variables
        private int _lngPKPayAEO = 0;
        private int _lngFKPay = 0;
        private int _lngFKLUAEO = 0;
        private int _lngFKEmployeeAEO = 0;
        private double _dblAmount = 0;
        /// <summary>
        /// These five doubles have no initializer, but C# zero-initialises fields, so they start at
        /// 0 just like _dblAmount.
        /// </summary>
        private double _dblBFLoanAmount;
        private double _dblBFLoanDeduction;
        private double _dblAdminCharge;
        private double _dblCFDeficitAmount;
        private double _dblCFPERAmount;
        private string _strReason = "";
        /// <summary>
        /// Both dates start at the shared default constant, not default(DateTime), so any test for
        /// an unset date here must compare against that constant.
        /// </summary>
        private DateTime _dtmStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        private DateTime _dtmEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        private string _strID = "";


        #region PublicMethods
        public int lngPKPayAEO { get => _lngPKPayAEO; set => _lngPKPayAEO = value; }
        public int lngFKPay { get => _lngFKPay; set => _lngFKPay = value; }
        public int lngFKLUAEO { get => _lngFKLUAEO; set => _lngFKLUAEO = value; }
        public int lngFKEmployeeAEO { get => _lngFKEmployeeAEO; set => _lngFKEmployeeAEO = value; }
        public double dblAmount { get => _dblAmount; set => _dblAmount = value; }
        public double dblBFLoanAmount { get => _dblBFLoanAmount; set => _dblBFLoanAmount = value; }
        public double dblBFLoanDeduction { get => _dblBFLoanDeduction; set => _dblBFLoanDeduction = value; }
        public double dblAdminCharge { get => _dblAdminCharge; set => _dblAdminCharge = value; }
        public double dblCFDeficitAmount { get => _dblCFDeficitAmount; set => _dblCFDeficitAmount = value; }
        public double dblCFPERAmount { get => _dblCFPERAmount; set => _dblCFPERAmount = value; }
        /// <summary>
        /// The setter takes null as readily as text, so the empty-string start value holds only
        /// until a caller assigns.
        /// </summary>
        public string strReason { get => _strReason; set => _strReason = value; }
        /// <summary>
        /// Start and end are set separately and never compared, so an end before the start is
        /// stored as given.
        /// </summary>
        public DateTime dtmStartDate { get => _dtmStartDate; set => _dtmStartDate = value; }
        public DateTime dtmEndDate { get => _dtmEndDate; set => _dtmEndDate = value; }
        public string strID { get => _strID; set => _strID = value; }

        #endregion

    }
}
