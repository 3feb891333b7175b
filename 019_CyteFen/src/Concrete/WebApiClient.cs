/*
 * Sends JSON to, or reads JSON from, one portal endpoint, using the HTTP verb fixed at
 * construction. Each public call first requires portal credentials to be found and portal
 * authentication to succeed, which fills the static _objUserSession. The private send and fetch
 * helpers then copy that session's tokens into request headers, so they only work after that step
 * in the same call. The two submit methods turn a WebException into messages through
 * HandleSynchronisationError and return null. ReturnObjectFromPortal lets a WebException reach its
 * caller.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Responses;
using CyteFen;
using GalneRen.WebResponse.Enums;
using Action = GalneRen.WebResponse.Enums.Action;

namespace CyteFen.Concrete
{
    public class WebApiClient
    {
        public Action HttpAction { get; private set; }
        public string UrlEndPoint { get; private set; }

        /// <summary>
        /// Static, so one session is shared by every instance; each public call replaces it with a
        /// new session before authenticating, and the token headers are read from whichever session
        /// was stored last.
        /// </summary>
        private static clsUserSession _objUserSession;

        public WebApiClient(Action enmHttpMethod, string strUrlEndPoint)
        {
            HttpAction = enmHttpMethod;
            UrlEndPoint = strUrlEndPoint;
        }

        public Models.Job SubmitObjectToPortal(Object obj, int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            var strUserName = "";
            var strPassword = "";

            _objUserSession = new clsUserSession();

            try
            {
                // The user name and password serve only as a gate here: if no portal login is
                // found, the call stops before authenticating.
                if (!clsAccount.GetLoginForPortal(ref strUserName, ref strPassword, ref lsMessage))
                {
                    lsMessage.Add(new clsBLLMessage("Error finding login credentials", clsEnum.enmMessageType.Error));
                    return null;
                }

                // Authentication fills _objUserSession through the ref parameter, and
                // SubmitJSONToPortal relies on it for its tokens.
                if (!clsMain.AuthenticateOnPortal(lngFKUser, ref lsMessage, ref _objUserSession))
                {
                    lsMessage.Add(new clsBLLMessage("Authentication error", clsEnum.enmMessageType.Error));
                    return null;
                }

                var strJson = JsonConvert.SerializeObject(obj);

                // Any serialized payload whose length reaches int.MaxValue - 3 characters is
                // rejected with a warning rather than an error.
                if (strJson.Length >= int.MaxValue - 3)
                {
                    lsMessage.Add(new clsBLLMessage("Payload too large to submit", clsEnum.enmMessageType.Warning));
                    return null;
                }

                var strResponse = SubmitJSONToPortal(strJson);
                // The response body is parsed as a Job, whereas SubmitObjectReturnJsonString
                // returns the raw body.
                var objResult = JsonConvert.DeserializeObject<Models.Job>(strResponse);
                return objResult;
            }
            catch (WebException ex)
            {
                HandleSynchronisationError(ex, ref lsMessage);
                return null;
            }
        }

        /// <summary>
        /// Reads the error response body, expected to be a JSON array of strings, and adds one
        /// Upload error message for each entry.
        /// </summary>
        private void HandleSynchronisationError(WebException ex, ref List<clsBLLMessage> lsMessage)
        {
            try
            {
                var strResult = new System.IO.StreamReader(ex.Response.GetResponseStream()).ReadToEnd();
                var lsErrors = JsonConvert.DeserializeObject<List<string>>(strResult);

                // A body that deserializes to null still yields one generic message, so the caller
                // still gets an explanation.
                if (lsErrors == null)
                {
                    lsErrors = new List<string>();
                    lsErrors.Add("Unexpected error occurred during synchronisation");
                }

                foreach (var strError in lsErrors)
                {
                    var strMsg = strError;
                    lsMessage.Add(new clsBLLMessage("Upload error", "", strMsg, clsEnum.enmMessageType.Error));
                }
            }
            catch (Exception)
            {
                // Reached when there is no response, the body cannot be read, or it is not a
                // string array; for example, a JSON object body fails the list deserialization and
                // lands here. The exception's own message is used when it has text, otherwise the
                // generic one.
                var strMsg = (ex != null && ex.Message.Length > 0) ? ex.Message : "Unexpected error occurred during synchronisation";
                lsMessage.Add(new clsBLLMessage("Upload error", "", strMsg, clsEnum.enmMessageType.Error));
            }
        }

        public string SubmitObjectReturnJsonString(Object obj, int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            var strUserName = "";
            var strPassword = "";

            _objUserSession = new clsUserSession();

            try
            {
                if (!clsAccount.GetLoginForPortal(ref strUserName, ref strPassword, ref lsMessage))
                {
                    lsMessage.Add(new clsBLLMessage("Error finding login credentials", clsEnum.enmMessageType.Error));
                    return null;
                }

                if (!clsMain.AuthenticateOnPortal(lngFKUser, ref lsMessage, ref _objUserSession))
                {
                    lsMessage.Add(new clsBLLMessage("Authentication error", clsEnum.enmMessageType.Error));
                    return null;
                }

                var strJson = JsonConvert.SerializeObject(obj);
                var strNextUri = SubmitJSONToPortal(strJson);
                return strNextUri;
            }
            catch (WebException ex)
            {
                HandleSynchronisationError(ex, ref lsMessage);
                return null;
            }
        }

        private string SubmitJSONToPortal(string strJson)
        {
            var objClsSecurity = new clsSecurity();
            var objWebClient = new WebClient();
            objWebClient.Encoding = Encoding.UTF8;
            objWebClient.Headers[HttpRequestHeader.ContentType] = "application/json";
            objClsSecurity.AddBearerToken(_objUserSession.strSessionToken, ref objWebClient);
            objClsSecurity.AddRefreshHeader(_objUserSession.strRefreshToken, ref objWebClient);
            // The name of the HttpAction enum member is used as the HTTP method string for the
            // upload.
            var strResult = objWebClient.UploadString(UrlEndPoint, HttpAction.ToString(), strJson);
            return strResult;
        }

        public string ReturnObjectFromPortal( int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            var strUserName = "";
            var strPassword = "";
            _objUserSession = new clsUserSession();

            if (!clsAccount.GetLoginForPortal(ref strUserName, ref strPassword, ref lsMessage))
            {
                lsMessage.Add(new clsBLLMessage("Error finding login credentials", clsEnum.enmMessageType.Error));
                return null;
            }
            if (!clsMain.AuthenticateOnPortal(lngFKUser, ref lsMessage, ref _objUserSession))
            {
                lsMessage.Add(new clsBLLMessage("Authentication error", clsEnum.enmMessageType.Error));
                return null;
            }
           
                // There is no try/catch here, so a WebException from the download reaches the
                // caller instead of becoming a message.
                var strJson = RetrieveFromPortal();
                return strJson;
        }

        private string RetrieveFromPortal()
        {
            var objClsSecurity = new clsSecurity();
            var objWebClient = new WebClient();
            objWebClient.Encoding = Encoding.UTF8;
            objWebClient.Headers[HttpRequestHeader.ContentType] = "application/json";
            objClsSecurity.AddBearerToken(_objUserSession.strSessionToken, ref objWebClient);
            objClsSecurity.AddRefreshHeader(_objUserSession.strRefreshToken, ref objWebClient);

            // DownloadString always issues a GET, so HttpAction plays no part on this path.
            var strResult = objWebClient.DownloadString(UrlEndPoint);
            return strResult;
        }
    }
}
