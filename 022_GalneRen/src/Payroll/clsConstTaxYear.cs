using System;
using System.Globalization;

namespace GalneRen.Payroll
{
    /// <summary>
    /// Use this class for housing constant items that are released every year
    /// For instance, for 2018/2019, the dates would be 06/04/2018 and 05/04/2019
    /// The constants would be 2018 and 2019, and strings would be 1819 and 1920 
    /// </summary>
    public class clsConstTaxYear
    {
        /// <summary>
        /// Set current tax year dates and start end, both as strings and datetime
        /// </summary>
        public class clsDates
        {
           public const Int32 intPreviousTaxYear = 2017;
            public const Int32 intCurrentTaxYear = 2018;
            /// <summary>
            /// This is derived, so it follows intCurrentTaxYear: 2018 + 1 = 2019. The string forms
            /// below are literals and must be rolled forward by hand to stay in step.
            /// </summary>
            public const Int32 intNextTaxYear = (intCurrentTaxYear + 1);

            public const string strTaxYear = "2018-2019";
            public const string strNextTaxYearLong = "2019-2020";

            public const string strPreviousTaxYear = "1718";
            public const string strCurrentTaxYear = "1819";
            public const string strNextTaxYear = "1920";

            public const string strTaxYearStart = "06/04/2018";
            public const string strTaxYearEnd = "05/04/2019";
            /// <summary>
            /// These strings are parsed as day/month/year with the invariant culture when the class
            /// is first initialised, so they read as 6 April and 5 April whatever the thread culture.
            /// </summary>
            public static readonly DateTime dtmTaxYearStart = DateTime.ParseExact(strTaxYearStart, "dd/MM/yyyy", CultureInfo.InvariantCulture);
            public static readonly DateTime dtmTaxYearEnd = DateTime.ParseExact(strTaxYearEnd, "dd/MM/yyyy", CultureInfo.InvariantCulture);
        }

        public class clsTaxCodeUplift
        {
            public const string strL = "35";
            public const string strM = "39";
            public const string strN = "31";
        }

        /// <summary>
        /// Validation patterns
        /// </summary>
        public class clsValidation
        {
            /// <summary>
            /// Accepts an allowed two-letter prefix pair, then six digits, then one or more
            /// characters from A to D or a space. Both "AB123456C" and "AB123456 " match.
            /// </summary>
            public const string strValidNINumberPattern = @"^([ACEHJLMOPRSWXY][A-CEGHJ-NPR-TW-Z]|B[A-CEHJ-NPR-TW-Z]|G[ACEGHJ-NPR-TW-Z]|[KT][A-CEGHJ-MPR-TW-Z]|N[A-CEGHJL-NPR-SW-Z]|Z[A-CEGHJ-NPR-TW-Y])[0-9]{6}[A-D ]+$";
            public const string strValidNICodeLettersFor2016And2017 = "A|B|C|H|J|M|X|Z";
        }

        /// <summary>
        /// Tax Codes have changed as of 2016 / 2017, therefore they need splitting and providing as constants
        /// </summary>
        public class clsTaxCodes
        {
            public const string strScottishPrefix = "S";
            /// <summary>
            /// The letter K at the beginning of a tax code usually means deducting benefits in kind
            /// </summary>
            public const string strK = "K";
            /// <summary>
            /// Four codes held in one string, separated by '/'.
            /// </summary>
            public const string strOther = "0T/BR/D0/NT";
            public const string strL = "L";
            public const string strM = "M";
            public const string strN = "N";
            /// <summary>
            /// Built from strL, giving "1185L", so changing strL changes the standard code too.
            /// </summary>
            public const string strStandardTaxCode = "1185" + strL;
        }
        /// <summary>
        /// National insurance codes
        /// </summary>
        public class clsNICodes
        {
            public const string strA = "A - NOT C/out Standard Rate";
            public const string strB = "B - NOT C/out Reduced Rate";
            public const string strC = "C - Employer Only Rate";
            public const string strD = "D - (COSR) C/out Standard Rate";
            public const string strE = "E - (COSR) C/out Reduced Rate";
            public const string strF = "F - (COMP) C/out Standard Rate";
            public const string strG = "G - (COMP) C/out Reduced Rate";
            public const string strS = "S - (COMP) C/out Deferred Rate";
            public const string strX = "X - Exempt from National Insurance";
            public const string strL = "L - (COSR) C/out Deferred Rate";
            /// <summary>
            /// Differs from strC only by letter case; C# names are case-sensitive, so both can
            /// exist.
            /// </summary>
            public const string strc = "c - (COSR) C/out Employer Only Rate";
            public const string strM = "M - NOT C/out U21 Standard Rate";
            public const string strZ = "Z - NOT C/out U21 Deferred Rate";
            public const string strI = "I - (COSR) U21 Standard Rate";
            public const string strK = "K - (COSR) U21 Deferred Rate";
            public const string strH = "H - U25 Apprentice Rate";
        }
        public class clsPINNumber
        {
            private const string strPin2014To2015 = "100000FP5004PX01";
            private const string strPin2015To2016 = "100000AP6004PX01";
            private const string strPin2016To2017 = "100000BP7004PX01";
            private const string strPin2017To2018 = "100000PX8003HX01";
            private const string strPin2018To2019 = "100000LP9004HX01";
            /// <summary>
            /// These public aliases point at the year-specific private PINs. At year end, add the
            /// new PIN and move both aliases forward one year.
            /// </summary>
            public const string strPinPrev = strPin2017To2018;
            public const string strPin = strPin2018To2019;


            public const string ProfessionalPIN = "99";
            public const string ProfessionalPINLastYear = "89";
            public const string BureauPIN = "96";
            public const string BureauPINLastYear = "86";
        }
        /// <summary>
        /// Calculation production constants
        /// </summary>
        public class clsCalculation
        {
            /// <summary>
            /// Employment allowance
            /// </summary>
            public class clsEmploymentAllowance
            {
                public const Int32 intEmploymentAllowanceLimit = 3000;
            }
            /// <summary>
            /// Apprentice Levy
            /// </summary>
            public class clsApprenticeLevy
            {
                public const Int32 intPreviousYearAnnualPayBill = 3000000;
                public const Int32 intAnnualPayBill = 3000000;
                public const Int32 intApprenticeLevyAllowance = 15000;
                /// <summary>
                /// Held as Double rather than Int32 so the fractional 0.5 is kept.
                /// </summary>
                public const Double intApprenticeLevyRate = 0.5;
            }
        }
    }
}
