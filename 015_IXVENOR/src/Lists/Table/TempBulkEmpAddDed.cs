/*
 * Holds one row with a key, an employee number and name as text, a description and a Double
 * amount, each exposed through a pass-through property. The constructor starts the strings at ""
 * and the key and amount at 0.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class TempBulkEmpAddDed
    {
        private System.Int32 _lngPKTempBulkEmpAddDed;

        /// <summary>
        /// Primary key
        /// </summary>
        public System.Int32 lngPKTempBulkEmpAddDed
        {
            get { return _lngPKTempBulkEmpAddDed; }
            set { _lngPKTempBulkEmpAddDed = value; }
        }

        /// <summary>
        /// The employee is identified by text here rather than an integer key, so leading zeros or
        /// spaces in the number are kept as given.
        /// </summary>
        private System.String _strEmployeeNumber;

        /// <summary>
        /// EmployeeNumber
        /// </summary>
        public System.String strEmployeeNumber
        {
            get { return _strEmployeeNumber; }
            set { _strEmployeeNumber = value; }
        }

        private System.String _strEmployeeName;

        /// <summary>
        /// EmployeeName
        /// </summary>
        public System.String strEmployeeName
        {
            get { return _strEmployeeName; }
            set { _strEmployeeName = value; }
        }

        private System.String _strDescription;

        /// <summary>
        /// Description
        /// </summary>
        public System.String strDescription
        {
            get { return _strDescription; }
            set { _strDescription = value; }
        }

        /// <summary>
        /// Any Double is accepted, including negative values and 0; the sign is not interpreted
        /// here.
        /// </summary>
        private System.Double _dblAmount;

        /// <summary>
        /// Amount
        /// </summary>
        public System.Double dblAmount
        {
            get { return _dblAmount; }
            set { _dblAmount = value; }
        }

        public TempBulkEmpAddDed()
        {
            _lngPKTempBulkEmpAddDed = 0;
            _strEmployeeNumber = "";
            _strEmployeeName = "";
            _strDescription = "";
            _dblAmount = 0;
        }
    }
}
