/*
 * Turns a numeric result code into a pass or fail answer, and checks that a user session carries a
 * session token. Both methods report failure by returning false and adding a warning to the
 * caller's list, and they rethrow any exception they catch.
 */
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Responses;
using System;
using System.Collections.Generic;
using HttpException = System.Net.WebException;

namespace CyteFen
{
    public class clsValidation
    {
        /// <summary>
        /// Static, so callers need no instance. Code 1 passes with no message. Code 3 adds a
        /// warning with a fixed title and location. Any other code, such as 0 or 2, adds a warning
        /// that holds only strMessage. rlsBLLError must not be null on the failing paths, because
        /// Add on null throws.
        /// </summary>
        public static bool ValidateResponse(int enmResult, string strMessage, ref List<clsBLLMessage> rlsBLLError)
        {
            bool blnValidateResponse;
            // Built up front but filled in and added only on the code 3 path.
            var objclsBLLMessage = new clsBLLMessage();
            try
            {
                if (enmResult == 1)
                {
                    blnValidateResponse = true;
                }
                else if (enmResult == 3)
                {
                    blnValidateResponse = false;
                    objclsBLLMessage.MessageTitle = "Bad Token";
                    objclsBLLMessage.MessageDescription = strMessage;
                    objclsBLLMessage.MessageLocation = "Validate Response";
                    objclsBLLMessage.MessageType = clsEnum.enmMessageType.warning;
                    rlsBLLError.Add(objclsBLLMessage);
                }
                else
                {
                    rlsBLLError.Add(new clsBLLMessage(strMessage, clsEnum.enmMessageType.warning));
                    blnValidateResponse = false;
                }
            }
            catch (HttpException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnValidateResponse;
        }

        /// <summary>
        /// Instance method, unlike ValidateResponse. A null or empty strSessionToken adds an
        /// "Invalid Session Token" warning and returns false. Any non-empty token returns true,
        /// whatever it contains.
        /// </summary>
        public bool ValidateToken(clsUserSession vobjUserSession, ref List<clsBLLMessage> rlsBLLError)
        {
            bool blnValidateToken = true;
            try
            {
                if (!string.IsNullOrEmpty(vobjUserSession.strSessionToken))
                {
                    if (vobjUserSession.strSessionToken.Length == 0)
                    {
                        rlsBLLError.Add(new clsBLLMessage("Invalid Session Token",
                            clsEnum.enmMessageType.warning));
                        blnValidateToken = false;
                    }
                    else
                    {
                        blnValidateToken = true;
                    }
                }
                else
                {
                    rlsBLLError.Add(new clsBLLMessage("Invalid Session Token",
                        clsEnum.enmMessageType.warning));
                    blnValidateToken = false;
                }
            }
            catch (HttpException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return blnValidateToken;
        }
    }
}
