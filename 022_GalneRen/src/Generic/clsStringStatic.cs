/*
 * Static string helpers. They cover XML round-tripping through XmlSerializer as extension methods,
 * file-name cleanup and placeholder filling, and turning file and field names into readable text.
 * They also generate random strings and replace typographic punctuation with plain characters. The
 * methods share no state; each works only on its arguments, and XmlDeserializeFromString<T>
 * delegates to the non-generic overload and casts the result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.IO;
using System.Xml.Serialization;

namespace GalneRen.Generic
{
    public static class clsStringStatic
    {
        /// <summary>
        /// Builds the serializer from the runtime type of the instance rather than the declared
        /// type. A null instance throws at GetType.
        /// </summary>
        public static string XmlSerializeToString(this object objectInstance)
        {
            XmlSerializer serializer = new XmlSerializer(objectInstance.GetType());
            StringBuilder sb = new StringBuilder();

            try
            {
                using (TextWriter writer = new StringWriter(sb))
                {
                    serializer.Serialize(writer, objectInstance);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return sb.ToString();
        }

        public static T XmlDeserializeFromString<T>(this string objectData)
        {
            try
            {
                return (T)XmlDeserializeFromString(objectData, typeof(T));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static object XmlDeserializeFromString(this string objectData, Type type)
        {
            var serializer = new XmlSerializer(type);
            object result;

            try
            {
                using (TextReader reader = new StringReader(objectData))
                {
                    result = serializer.Deserialize(reader);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return result;
        }
        /// <summary>
        /// Removes commas rather than quoting the field, so "1,000" becomes "1000".
        /// </summary>
        public static string CleanStringForCSV(string vstr)
        {
            vstr = vstr.Replace(",", "");
            return vstr;
        }

        public static string ReplaceInvalidCharactersInFileName(string strFileName, string strReplaceCharacter)
        {
            try
            {
                // Line breaks are removed first, so they vanish rather than becoming replacement
                // characters.
                strFileName = Regex.Replace(strFileName, @"\r\n?|\n", String.Empty);
                
                // Splitting on the platform's invalid file-name characters and rejoining puts
                // strReplaceCharacter where each one stood, so "a?b" with "_" gives "a_b".
                strFileName = string.Join(strReplaceCharacter, strFileName.Split(Path.GetInvalidFileNameChars()));
                // Spaces and colons are replaced as well, so "Pay Run: 1" with "_" gives
                // "Pay_Run__1".
                strFileName = strFileName.Replace(" ", strReplaceCharacter);
                strFileName = strFileName.Replace(":", strReplaceCharacter);

                return strFileName;
            }
            catch (Exception)
            {

                throw;
            }
        }

        /// <summary>
        /// Applies each key/value pair in list order to the running result, so a later placeholder
        /// can match text inserted by an earlier one.
        /// </summary>
        public static string ParseFileName(string strFileName, List<KeyValuePair<string, string>> lstPlaceholder)
        {
            foreach (KeyValuePair<string, string> kvpPlaceholder in lstPlaceholder)
            {
                strFileName = strFileName.Replace(kvpPlaceholder.Key, kvpPlaceholder.Value);
            }

            return strFileName;
        }

        /// <summary>
        /// A null input throws here at Length.
        /// </summary>
        public static string TruncateString(string strInput, int intLength)
        {
            if(strInput.Length <= intLength)
            {
                return strInput;
            }
            else
            {
                return strInput.Substring(0, intLength);
            }
        }

        /// <summary>
        /// Separators become spaces before the extension is removed, then each lower-upper pair is
        /// split. For example, "MyFile_name.txt" gives "My File name". Matches cannot overlap, so
        /// "aBcD" gives "a Bc D".
        /// </summary>
        public static string ConvertFileNameToDisplayName(string strFileName)
        {
            string strReturn = strFileName;

            strReturn = strReturn.Replace("-", " ");
            strReturn = strReturn.Replace("_", " ");
            strReturn = strReturn.Replace("~", " ");
            strReturn = strReturn.Replace("|", " ");

            strReturn = Path.GetFileNameWithoutExtension(strReturn);

            //control for camel case
            strReturn = Regex.Replace(strReturn, "[a-z][A-Z]", m => m.Value[0] + " " + m.Value[1]);

            return strReturn;
        }
        /// <summary>
        /// Drops the first three characters, then removes each of "enm", "FKLU", "PKLU", "FK" and
        /// "PK" in that order when the remainder starts with it. For example, "intFKLUPayFrequency"
        /// gives "FKLUPayFrequency", then "PayFrequency", then "Pay Frequency". A name shorter than
        /// three characters throws.
        /// </summary>
        public static string ConvertFieldNameToSentence(string strFieldName)
        {
            string strReturn = strFieldName.Substring(3);

            if(strReturn.StartsWith("enm"))
            {
                strReturn = strReturn.Substring(3);
            }
            // FKLU and PKLU are tested before FK and PK so that the LU part is removed too.
            if (strReturn.StartsWith("FKLU"))
            {
                strReturn = strReturn.Substring(4);
            }
            if (strReturn.StartsWith("PKLU"))
            {
                strReturn = strReturn.Substring(4);
            }
            if (strReturn.StartsWith("FK"))
            {
                strReturn = strReturn.Substring(2);
            }
            if (strReturn.StartsWith("PK"))
            {
                strReturn = strReturn.Substring(2);
            }

            //control for camel case
            strReturn = Regex.Replace(strReturn, "[a-z][A-Z]", m => m.Value[0] + " " + m.Value[1]);

            return strReturn;
        }

        /// <summary>
        /// A length of zero or less skips the loop and returns an empty string. The upper-case
        /// option converts the result only after all characters are drawn.
        /// </summary>
        public static string GenerateRandomString(int intStringLength, bool blnUpperCaseOnly)
        {
            Random random = new Random();
            StringBuilder builder = new StringBuilder();
            char[] chars = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLOMNOPQRSTUVWXYZ0123456789".ToCharArray();
            string result = string.Empty;


            for (int intI = 0; intI <= (intStringLength - 1); intI++)
            {
                builder.Append(chars[random.Next(chars.Length)]);
                result = builder.ToString();
            }

            return blnUpperCaseOnly == true ? result.ToUpper() : result;
        }

        public static string ReplaceWordChars(string text)
        {

            // Each replacement stands alone, and the ellipsis becomes three dots, so the result
            // can be longer than the input.
            string s = text;

            // smart single quotes and apostrophe    

            s = Regex.Replace(s, "[‘’‚]", "'");


            // smart double quotes    
            s = Regex.Replace(s, "[“”„]", "\"");

            // ellipsis    
            s = Regex.Replace(s, "…", "...");

            // dashes    
            s = Regex.Replace(s, "[–—]", "-");

            // circumflex    
            s = Regex.Replace(s, "ˆ", "^");

            // open angle bracket    
            s = Regex.Replace(s, "‹", "<");

            // close angle bracket    
            s = Regex.Replace(s, "›", ">");

            // spaces    
            s = Regex.Replace(s, "[˜\u00A0]", " ");

            return s;
        }








    }

}
