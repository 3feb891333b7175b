/*
 * Checks payroll identifiers: tax codes for a given tax year, postcodes, email addresses and NI
 * numbers. ValidTaxCode does the tax-code work: it strips a Scottish prefix and hands
 * two-character codes to Valid2CharacterTaxCode. Both rely on clsString's Right, Left and
 * IsNumeric. A malformed value yields false, while exceptions such as those from null arguments
 * are rethrown.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace GalneRen.Payroll.Validate
{
    public class clsValidate
    {
        /// <summary>
        /// The year is read from the first four characters of vstrTaxYear, so "2016/17" gives 2016.
        /// From 2015 the accepted suffix letters change.
        /// </summary>
        public bool ValidTaxCode(string vstrTaxCode, string vstrTaxYear)
        {
            GalneRen.Generic.clsString cString = new Generic.clsString();

            bool blnValid = true;
            bool blnIsScottishTax = false;
            string strValidSuffix = "";
            int intTaxYear = 0;

            try
            {
                intTaxYear = Convert.ToInt32(vstrTaxYear.Substring(0, 4));

                if (intTaxYear < 2015)
                {
                    strValidSuffix = "LTPVJY";
                }
                else
                {
                    strValidSuffix = "LMNPTY";
                }

                // A leading "S" sets the Scottish flag and is removed before every later check, so
                // "S1257L" is validated as "1257L".
                if(vstrTaxCode.StartsWith("S"))
                {
                    blnIsScottishTax = true;

                    vstrTaxCode = vstrTaxCode.Substring(1);
                }


                // Length is measured after the "S" is removed and before trimming, and must be
                // between 2 and 7.
                if ((vstrTaxCode.Length >= 2) && (vstrTaxCode.Length <= 7))
                {
                    if (vstrTaxCode.Trim().Length == 2)
                    {
                        blnValid = Valid2CharacterTaxCode(vstrTaxCode, intTaxYear, strValidSuffix, blnIsScottishTax);
                    }
                    else if (vstrTaxCode.StartsWith("K"))
                    {
                        // For K codes only the last character is checked, so "K475" passes because
                        // "5" is numeric.
                        blnValid = cString.IsNumeric(cString.Right(vstrTaxCode,1));
                    }
                    else
                    {
                        // A known suffix letter means the rest must be numeric, so "1257L" passes
                        // because "1257" is numeric.
                        if (strValidSuffix.Contains(cString.Right(vstrTaxCode,1)))
                        {
                            blnValid = cString.IsNumeric(cString.Left(vstrTaxCode, vstrTaxCode.Length - 1));
                        }
                        else
                        {
                            // Other codes pass only if found inside the text "CT0|CTI|LTD", as
                            // "CTI" is.
                            blnValid = ("CT0|CTI|LTD".Contains(vstrTaxCode));
                        }
                    }
                }
                else
                {
                    blnValid = false;
                }
            }
            catch (Exception ex)
            {
                blnValid = false;
                throw ex;
            }

            return blnValid;

        }

        /// <summary>
        /// Listed special codes pass unless a year or region rule below rejects them. Other codes
        /// pass as K plus a digit, such as "K5", or as a digit plus a valid suffix, such as "9L".
        /// Input whose trimmed length is not 2 leaves the result true; ValidTaxCode checks the
        /// length before calling.
        /// </summary>
        public bool Valid2CharacterTaxCode(string vstrTaxCode, int vintTaxYear, string vstrValidSuffix, bool vblnScottishTaxCode)
        {
            GalneRen.Generic.clsString cString = new Generic.clsString();

            bool blnValid = true;

            try
            {
                if (vstrTaxCode.Trim().Length == 2)
                {
                    if (!("NT|BR|D0|0T|CT|D1|D2".Contains(vstrTaxCode)))
                    {
                        if (vstrTaxCode.StartsWith("K"))
                        {
                            blnValid = cString.IsNumeric(cString.Right(vstrTaxCode, 1));
                        }
                        else if (vstrValidSuffix.Contains(cString.Right(vstrTaxCode, 1)))
                        {
                            blnValid = cString.IsNumeric(cString.Left(vstrTaxCode, 1));
                        }
                        else
                        {
                            blnValid = false;
                        }
                    }
                    else
                    {
                        // These rules can only turn the result to false: D1 before 2011, Scottish
                        // NT from 2016, and D2 as below.
                        if (vintTaxYear < 2011 && vstrTaxCode == "D1")
                        {
                            blnValid = false;
                        }

                        if(vblnScottishTaxCode && vstrTaxCode == "NT" && vintTaxYear >= 2016)
                        {
                            blnValid = false;
                        }

                        // && binds tighter than ||, so this reads (before 2018 and D2) or (D2 and
                        // not Scottish). D2 therefore passes only for Scottish codes from 2018.
                        if (vintTaxYear < 2018 && vstrTaxCode == "D2" || (vstrTaxCode == "D2" && !vblnScottishTaxCode))
                        {
                            blnValid = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnValid;
        }

        /// <summary>
        /// The value is upper-cased and must be an outward code, exactly one space, then a digit
        /// and two letters, or else "GIR 0AA". [A-Z-[QVX]] is .NET class subtraction: A to Z except
        /// Q, V and X. A postcode typed without the space fails.
        /// </summary>
        public bool ValidPostCode(string vstrPostcode)
        {
            bool blnIsValid = false;
            try
            {
                blnIsValid = Regex.IsMatch(vstrPostcode.ToUpper(), "^((GIR 0AA)|((([A-Z-[QVX]][0-9][0-9]?)|(([A-Z-[QVX]][A-Z-[IJZ]][0-9][0-9]?)|(([A-Z-[QVX]][0-9][A-HJKSTUW])|([A-Z-[QVX]][A-Z-[IJZ]][0-9][ABEHMNPRVWXY])))) [0-9][A-Z-[CIKMOV]]{2}))$");
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return blnIsValid;
        }

        /// <summary>
        /// Needs one "@" with allowed characters before it and dot-separated labels of up to 63
        /// characters after it. No dot is required, so "a@b" passes.
        /// </summary>
        public bool ValidEmailAddress(string vstrEmailAddress)
        {
            bool blnValid = true;
            try
            {
                blnValid = Regex.IsMatch(vstrEmailAddress, @"^[a-zA-Z0-9.!#$%&'*+/=?^_`{|}~-]+@[a-zA-Z0-9](?:[a-zA-Z0-9-]{0,61}[a-zA-Z0-9])?(?:\.[a-zA-Z0-9](?:[a-zA-Z0-9-]{0,61}[a-zA-Z0-9])?)*$");
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnValid;

        }

        /// <summary>
        /// An NI number: two prefix letters (D, F, I, Q, U and V are never used, nor O second), six
        /// digits and an optional suffix A to D, such as "AB123456C". Spaces and case are ignored.
        /// </summary>
        public bool IsValidNINumber(string vstrNINumber)
        {
            return Regex.IsMatch(vstrNINumber.Replace(" ", "").ToUpper(), "^[A-CEGHJ-PR-TW-Z][A-CEGHJ-NPR-TW-Z][0-9]{6}[A-D]?$");
        }
    }
}
