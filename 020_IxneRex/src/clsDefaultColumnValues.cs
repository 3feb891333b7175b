/*
 * Holds shared default constants for integer, double, boolean, date and string values, plus a
 * separate placeholder string.
 */
using System;


namespace IxneRex
{
    public class clsDefaultColumnValues
    {
        public const int int_DEFAULT_VALUE = 0;
        public const Double dbl_DEFAULT_VALUE = 0;
        public const bool bln_DEFAULT_VALUE = false;
        /// <summary>
        /// DateTime cannot be declared const, so this is static readonly; its value is 1 January
        /// 1900, not DateTime.MinValue.
        /// </summary>
        public static readonly DateTime dtm_DEFAULT_VALUE = new DateTime(1900, 1, 1);
        public const string str_DEFAULT_VALUE = "";
        public const string str_DEFAULT_NONE_VALUE = "(None)";
    }
}
