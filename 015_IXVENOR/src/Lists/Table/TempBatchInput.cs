/*
 * Holds one batch input row as mutable properties: employee, company and addition/deduction keys,
 * type and code numbers, a sequence number, hours, amount, a text value, a variable name and short
 * code, two flags and a created date. Each property is a direct get and set over its private field
 * with no checks or side effects. Defaults are 0, false, empty strings and
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING for the date.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class TempBatchInput
    {
        //Variables
        private int  _lngPKTempBatchInput = 0;
        private int  _lngFKEmployee = 0;
        private int _lngFKAdditionDeduction = 0;
        /// <summary>
        /// The type and code are kept as raw ints; nothing here maps them to names or limits their
        /// range.
        /// </summary>
        private int _lngBatchExtraInputType = 0;
        private int _lngBatchCode = 0;
        private int _lngSequenceNumber = 0;
        /// <summary>
        /// Hours and amount are independent doubles; the amount is not derived from the hours.
        /// </summary>
        private double _dblHours = 0;
        private double _dblAmount = 0;
        private int _lngFKCompany = 0;
        private string _strValue = "";
        /// <summary>
        /// Both flags start false and change only when a caller sets them; nothing in this class
        /// marks a row as processed.
        /// </summary>
        private bool _blnFileImport = false;
        /// <summary>
        /// The created date is not filled with the current time on construction; it stays at the
        /// default constant until assigned.
        /// </summary>
        private DateTime _dtmCreatedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        private bool _blnProcessed = false;
        private string _strVarName = "";
        private string _strShortCode = "";




        #region PublicMethods
        public int lngPKTempBatchInput { get => _lngPKTempBatchInput; set => _lngPKTempBatchInput = value; }
        public int lngFKEmployee { get => _lngFKEmployee; set => _lngFKEmployee = value; }
        public int lngFKAdditionDeduction { get => _lngFKAdditionDeduction; set => _lngFKAdditionDeduction = value; }
        public int lngBatchExtraInputType { get => _lngBatchExtraInputType; set => _lngBatchExtraInputType = value; }
        public int lngBatchCode { get => _lngBatchCode; set => _lngBatchCode = value; }
        /// <summary>
        /// The sequence number is not incremented here, so two rows can share a value unless
        /// callers assign distinct ones.
        /// </summary>
        public int lngSequenceNumber { get => _lngSequenceNumber; set => _lngSequenceNumber = value; }
        public double dblHours { get => _dblHours; set => _dblHours = value; }
        public double dblAmount { get => _dblAmount; set => _dblAmount = value; }
        public int lngFKCompany { get => _lngFKCompany; set => _lngFKCompany = value; }
        public string strValue { get => _strValue; set => _strValue = value; }
        public bool blnFileImport { get => _blnFileImport; set => _blnFileImport = value; }
        public DateTime dtmCreatedDate { get => _dtmCreatedDate; set => _dtmCreatedDate = value; }
        public bool blnProcessed { get => _blnProcessed; set => _blnProcessed = value; }
        public string strVarName { get => _strVarName; set => _strVarName = value; }
        public string strShortCode { get => _strShortCode; set => _strShortCode = value; }

        #endregion
    }
}
