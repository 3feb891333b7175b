/*
 * Holds one set of earnings values for an employee and payslip date as plain read-write
 * properties. Each property is backed by a private field with no checks, so callers fill and read
 * it directly once the constructor has set its starting values.
 */
using System;
using System.Data.SqlClient;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class AverageWeeklyEarnings
    {
        #region Variables
            private int         _lngPKAverageWeeklyEarnings             = 0;
            private int         _lngFKEmployee                          = 0;
            private int         _lngFKUser                              = 0;
            /// <summary>
            /// Has no initialiser, so it is DateTime.MinValue until the constructor replaces it
            /// with the shared default setting.
            /// </summary>
            private DateTime    _dtmPayslipDate;
            /// <summary>
            /// Stored as a double, so sums of gross pay can carry binary rounding error.
            /// </summary>
            private double      _dblGrossPay                            = 0;
            private int         _lngFKAverageWeeklyEarningsPreviousYear = 0;
        #endregion

        #region Properties
            public int lngPKAverageWeeklyEarnings
            {
                get { return _lngPKAverageWeeklyEarnings; }
                set { _lngPKAverageWeeklyEarnings = value; }
            }
            public int lngFKEmployee
            {
                get { return _lngFKEmployee; }
                set { _lngFKEmployee = value; }
            }
            public int lngFKUser
            {
                get { return _lngFKUser; }
                set { _lngFKUser = value; }
            }
            public DateTime dtmPayslipDate
            {
                get { return _dtmPayslipDate; }
                set { _dtmPayslipDate = value; }
            }
            public double dblGrossPay
            {
                get { return _dblGrossPay; }
                set { _dblGrossPay = value; }
            }
            public int lngFKAverageWeeklyEarningsPreviousYear
            {
                get { return _lngFKAverageWeeklyEarningsPreviousYear; }
                set { _lngFKAverageWeeklyEarningsPreviousYear = value; }
            }
        #endregion

        public AverageWeeklyEarnings()
        {
            lngPKAverageWeeklyEarnings = 0;
            lngFKEmployee = 0;
            lngFKUser = 0;
            // The numeric members are reset to the zero their fields already hold, but the date
            // takes the shared default setting rather than staying at DateTime.MinValue.
            dtmPayslipDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblGrossPay = 0;
            lngFKAverageWeeklyEarningsPreviousYear = 0;
        }
    }
}
