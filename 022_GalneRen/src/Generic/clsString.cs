/*
 * Provides string helpers for names, character-class checks, substrings, masking, random text, XML
 * trimming and building one-field SQL update statements. Most methods are instance methods, and
 * the class has no fields, so a new clsString carries no state between calls. GetUpdateString
 * chains the two static helpers below it: it escapes apostrophes with EscapeApostrophes, asks
 * GetApostrophesForDataString whether the value needs quoting, then assembles the statement. Many
 * helpers wrap their work in try blocks that rethrow, so null or out-of-range input reaches the
 * caller as an exception.
 */
using System;
using System.Globalization;
using System.Linq.Expressions;
using System.Text.RegularExpressions;

namespace GalneRen.Generic
{
    public class clsString
    {
        /// <summary>
        /// Returns the text before the first space, so "Mary Jane" gives "Mary". A name with no
        /// space comes back whole, and a leading space gives an empty string. A null argument
        /// throws from Contains.
        /// </summary>
        public static string GetFirstNameFromForename(string vstrForenames)
        {
            string strReturn = "";

            try
            {
                if (vstrForenames.Contains(" "))
                {
                    strReturn = vstrForenames.Substring(0, vstrForenames.IndexOf(" "));
                }
                else
                {
                    strReturn = vstrForenames;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturn;
        }

        /// <summary>
        /// Splits at the first space only, so "Anne Marie Louise" gives "Anne" and "Marie Louise".
        /// With no space, the second part is set to empty. The result is always true, so callers
        /// learn the outcome only through the ref arguments.
        /// </summary>
        public bool GetForenameSplit(string vstrForename, ref string rstrForename1, ref string rstrForename2)
        {
            bool blnReturn = true;

            if (vstrForename.Contains(" "))
            {
                rstrForename1 = vstrForename.Substring(0, vstrForename.IndexOf(" "));
                rstrForename2 = vstrForename.Substring(vstrForename.IndexOf(" ") + 1);
            }
            else
            {
                rstrForename1 = vstrForename;
                rstrForename2 = "";
            }

            return blnReturn;
        }

        /// <summary>
        /// Passes when every character is a digit or a dot, so "12.5" and "1.2.3" both pass while
        /// "-5" fails. An empty string has no character to reject and returns true. IsAlpha,
        /// IsAlphaNumeric, IsUpper and IsLower use the same loop with a different char test, and
        /// each also lets dots through.
        /// </summary>
        public bool IsNumeric(string vstrToCheck)
        {
            bool blnReturn = true;


            try
            {
                foreach (char c in vstrToCheck)     
                {
                    if (!char.IsDigit(c) && c != '.')
                    {
                        blnReturn = false;
                        break;
                    }
                }
            }
            catch(Exception ex)
            {
                blnReturn = false;
                throw ex;
            }


            return blnReturn;
        }

        public bool IsAlpha(string vstrToCheck)
        {
            bool blnReturn = true;


            try
            {
                foreach (char c in vstrToCheck)
                {
                    if (!char.IsLetter(c) && c != '.')
                    {
                        blnReturn = false;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }


            return blnReturn;
        }

        public bool IsAlphaNumeric(string vstrToCheck)
        {
            bool blnReturn = true;


            try
            {
                foreach (char c in vstrToCheck)
                {
                    if (!char.IsLetterOrDigit(c) && c != '.')
                    {
                        blnReturn = false;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }


            return blnReturn;
        }

        /// <summary>
        /// Digits and spaces are neither upper nor lower case, so "AB1" fails here and in IsLower.
        /// </summary>
        public bool IsUpper(string vstrToCheck)
        {
            bool blnReturn = true;


            try
            {
                foreach (char c in vstrToCheck)
                {
                    if (!char.IsUpper(c) && c != '.')
                    {
                        blnReturn = false;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }


            return blnReturn;
        }

        public bool IsLower(string vstrToCheck)
        {
            bool blnReturn = true;


            try
            {
                foreach (char c in vstrToCheck)
                {
                    if (!char.IsLower(c) && c != '.')
                    {
                        blnReturn = false;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }


            return blnReturn;
        }

        /// <summary>
        /// Takes the last intLength characters, so Right("1257L", 1) gives "L". A length greater
        /// than the string's makes the start index negative, and Substring throws.
        /// </summary>
        public string Right(string vstrToCheck, int intLength)
        {
            string strReturn = "";

            try
            {
                strReturn = vstrToCheck.Substring((vstrToCheck.Length - intLength), intLength);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            
            return strReturn;
        }

        /// <summary>
        /// Takes the first intLength characters. A length beyond the string's end makes Substring
        /// throw rather than return the whole string.
        /// </summary>
        public string Left(string vstrToCheck, int intLength)
        {
            string strReturn = "";
            try
            {
                strReturn =  vstrToCheck.Substring(0, intLength);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return strReturn;
        }

        /// <summary>
        /// Reads the member name from a lambda such as x =&gt; x.Name, giving "Name". The body must
        /// itself be a member access; any other body fails the cast, and the exception is rethrown.
        /// </summary>
        public string GetPropertyNameFromObject<TModel, TProperty>(Expression<Func<TModel, TProperty>> property)
        {
            MemberExpression memberExpression;

            try
            {
                memberExpression = (MemberExpression)property.Body;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return memberExpression.Member.Name;
        }

        /// <summary>
        /// Builds one asterisk per character, so "abc" gives "***" and an empty password gives an
        /// empty string.
        /// </summary>
        public string MaskPassword(string vstrPassword)
        {
            string strReturn = "";
            int intCount = 0;

            try
            {
                if (vstrPassword != "")
                {
                    for(intCount = 0; intCount < vstrPassword.Length; intCount ++)
                    {
                        strReturn += "*"; 
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return strReturn;
        }

        /// <summary>
        /// strSought is a regular expression, not literal text, so "." counts every character.
        /// Matches do not overlap, so "aa" counts 2 in "aaaa" but only 1 in "aaa".
        /// </summary>
        public int GetNumberOfOccurances(string vstrSearched, string strSought)
        {
            int intReturn = 0;

            try
            {
                intReturn = Regex.Matches(vstrSearched, strSought).Count;
            }
            catch(Exception ex)
            {
                throw ex;
            }

            return intReturn;
        }

        /// <summary>
        /// Draws each character from the 62 letters and digits. A negative length is clamped to
        /// zero by the array size and gives an empty string. With vblnUpper, the lower-case letters
        /// are upper-cased after drawing, so each upper-case letter becomes twice as likely as a
        /// single digit.
        /// </summary>
        public string GetRandomString(int vstLength, bool vblnUpper)
        {
            string strChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789";

            char[] chars = new char[Math.Max(vstLength, 0)];

            Random random = new Random();

            string strReturn = "";

            try
            {
                for (int i = 0; i < chars.Length; i++)
                {
                    chars[i] = strChars[random.Next(strChars.Length)];
                };

                strReturn = new string(chars);

                if (vblnUpper == true)
                {
                    strReturn = strReturn.ToUpper();
                };
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturn;
        }

        /// <summary>
        /// Null or empty input is returned as given. Otherwise the first vintMaxLength characters
        /// are kept, so ("Payroll", 3) gives "Pay".
        /// </summary>
        public string TruncateString(string vstr, int vintMaxLength)
        {
            if (string.IsNullOrEmpty(vstr)) return vstr;
            return vstr.Length <= vintMaxLength ? vstr : vstr.Substring(0, vintMaxLength);
        }

        /// <summary>
        /// Returns the text between the first "&lt;tag&gt;" and the first "&lt;/tag&gt;". For
        /// example, "&lt;a&gt;&lt;b/&gt;&lt;/a&gt;" with "a" gives "&lt;b/&gt;": start 0, end 7,
        /// length 7 - 0 - 3 = 4. The opening tag must appear exactly, with no attributes. An empty
        /// document returns an empty string.
        /// </summary>
        public string RemoveOuterTagFromXml(string vstrXml, string vstrTagToRemove)
        {
            string strReturn = "";
            string strTag = "";
            int intXmlStartPoint = 0;
            int intXmlEndPoint = 0;

            try
            {
                if (vstrXml != "")
                {
                    // Removing every '<' and '/' lets the caller pass "Root", "<Root" or "</Root"
                    // and still search for "<Root>" and "</Root>".
                    vstrTagToRemove = vstrTagToRemove.Replace("<", "");
                    vstrTagToRemove = vstrTagToRemove.Replace("/", "");
                    strTag = "<" + vstrTagToRemove + ">";

                    intXmlStartPoint = vstrXml.IndexOf(strTag);
                    intXmlEndPoint = vstrXml.IndexOf("</" + vstrTagToRemove + ">");

                    strReturn = vstrXml.Substring(intXmlStartPoint + strTag.Length, intXmlEndPoint - intXmlStartPoint - strTag.Length);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return strReturn;
        }

        /// <summary>
        /// For table "tblEmployee", field "strName", value "O'Neil", key 5, a type containing
        /// "System.String" and prefix "PK", this builds Update tblEmployee Set strName = 'O''Neil'
        /// Where PKEmployee = 5.
        /// </summary>
        public static string GetUpdateString(string strTableName, string strFieldName, string strNewValue, long lngPKPrimaryKey, string strDataType, string strKeyPrefix)
        {
            string strReturn = "";
            string strApostrophwPrefix = "";
            string strApostrophwSuffix = "";

            try
            {
                strNewValue = EscapeApostrophes(strNewValue);

                GetApostrophesForDataString(ref strApostrophwPrefix, ref strApostrophwSuffix, strDataType);

                // An empty prefix means no text or date type was found, so the value will go in
                // unquoted. It must therefore parse as an invariant-culture decimal or as
                // true/false, otherwise an ArgumentException is thrown.
                if (strApostrophwPrefix == "" && !decimal.TryParse(strNewValue, NumberStyles.Float, CultureInfo.InvariantCulture, out _) && !bool.TryParse(strNewValue, out _))
                {
                    throw new ArgumentException("Value is not valid for a non-text field.", "strNewValue");
                }

                // The name "CompanySetting" is redirected to tblCompany, and its key column
                // becomes the prefix plus "Company".
                if (strTableName == "CompanySetting")
                {
                    strReturn = "Update tblCompany Set "
                                + strFieldName
                                + " = " + strApostrophwPrefix
                                + strNewValue
                                + strApostrophwSuffix
                                + " Where " + strKeyPrefix + "tblCompany".Substring(3) + " = " + lngPKPrimaryKey;
                }
                else
                {
                    // The key column is the prefix plus the table name after its first three
                    // characters. A table name shorter than three characters makes Substring
                    // throw.
                    strReturn = "Update " + strTableName
                                + " Set " + strFieldName
                                + " = " + strApostrophwPrefix
                                + strNewValue
                                + strApostrophwSuffix
                                + " Where " + strKeyPrefix + strTableName.Substring(3) + " = " + lngPKPrimaryKey;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturn;
        }

        /// <summary>
        /// Doubles each apostrophe, so "O'Neil" becomes "O''Neil". A null value throws.
        /// </summary>
        public static string EscapeApostrophes(string strValue)
        {
            string strReturn = "";

            try
            {
                 strReturn = strValue.Replace("'", "''");
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return strReturn;
        }

        /// <summary>
        /// Sets both quotes to an apostrophe when the type name contains "System.String" or
        /// "System.DateTime". For other types the ref values are left as the caller passed them,
        /// which is why GetUpdateString starts them empty.
        /// </summary>
        public static void GetApostrophesForDataString(ref string strDataPrefix, ref string strDataSuffix, string strDataType)
        {
            try
            {
                if (strDataType.Contains("System.String") | strDataType.Contains("System.DateTime"))
                {
                    strDataPrefix = "'";
                    strDataSuffix = "'";
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }



    }
}
