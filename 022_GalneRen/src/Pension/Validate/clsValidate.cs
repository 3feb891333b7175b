/*
 * Checks a NEST reference: exactly twelve characters, "EMP" in upper case followed by nine digits,
 * such as "EMP123456789"; anything else returns false.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace GalneRen.Pension.Validate
{
    public class clsValidate
    {
        public  bool ValidNESTReference(string vstrNESTReference)
        {
            bool blnIsValid = false;

            try
            {
                // The upper-cased test followed by the case-sensitive one makes a lower-case "emp"
                // fail.
                if(vstrNESTReference.ToUpper().Contains("EMP"))
                {
                    if(vstrNESTReference.Contains("EMP"))
                    {
                        if(vstrNESTReference.Length == 12)
                        {
                            // The pattern is unanchored, but the length is fixed at 12 and the
                            // pattern needs 12 characters, so a match must cover the whole
                            // reference.
                            blnIsValid = Regex.IsMatch(vstrNESTReference, @"EMP[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]");
                        }
                        else
                        {
                            // length incorrect
                        }
                    }
                    else
                    {
                        // no uppercase
                    }

                } 
                else
                {
                    // no EMP
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }


            return blnIsValid;
                
        }
    }
}
