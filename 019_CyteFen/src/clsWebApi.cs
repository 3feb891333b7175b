/*
 * Talks to the remote portal services over HTTP with WebClient. It obtains, refreshes and revokes
 * OAuth tokens, sends objects as JSON, fetches data and checks whether each service endpoint can
 * be reached. Every base address is chosen by reading the PortalEndpoint setting from Payroll.ini
 * beside the running assembly, and that file is reread on every call. A clsUserSession object
 * carries the session and refresh tokens: the OAuth methods fill it from the token endpoint's JSON
 * body, and ReturnStatusAndTokens overwrites it from response headers after each portal call. The
 * public portal and test methods turn a WebException into a warning in a caller-supplied message
 * list and return false.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Net;
using System.Text;
using System.IO;
using System.Reflection;
using GalneRen;
using GalneRen.Generic;
using VALRAVAN;
using Newtonsoft.Json;
using static VALRAVAN.clsEnum;
using CyteFen.Concrete;
using VALRAVAN.Classes.WebAPI.Models.DTOs;
using System.Web.Services;

namespace CyteFen
{
    /// <summary>
    /// The interface between the payroll system and the portal services.
    /// The intent of this class is to be the only class that directly calls the portal.
    /// </summary>
    public class clsWebApi
    {

        /// <summary>
        /// Requests a token pair with the OAuth password grant, sending the user name and password
        /// along with client_id and client_secret as form fields. CallOAuthServer writes the tokens
        /// into objUserSession. It returns true on success and false when the response body is
        /// empty. A WebException goes back to the caller.
        /// </summary>
        public static bool OAuth_Authorisation(string strUsername, string strPassword, ref VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession)
        {
            try
            {
                var nvcParams = new NameValueCollection()
                {
                    {"username",  strUsername },
                    {"password", strPassword },
                    {"grant_type", "password"},
                    {"client_id", "YOUR_CLIENT_ID" },
                    { "client_secret", "YOUR_CLIENT_SECRET"}
                };

                return CallOAuthServer(nvcParams, ref objUserSession);
            }
            catch (WebException wex)
            {
                throw wex;
            }
        }

        /// <summary>
        /// Exchanges the session's current refresh token for a new token pair using the
        /// refresh_token grant. The boolean from CallOAuthServer is discarded, so an empty response
        /// body is not reported to the caller. HTTP failures surface as a WebException.
        /// </summary>
        public static void OAuth_Refresh(VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession)
        {
            try
            {
                var nvcParams = new NameValueCollection()
                {
                    {"grant_type", "refresh_token"},
                    { "refresh_token", objUserSession.strRefreshToken },
                    {"client_id", "YOUR_CLIENT_ID" },
                    { "client_secret", "YOUR_CLIENT_SECRET"}
                };

                CallOAuthServer(nvcParams, ref objUserSession);
            }
            catch (WebException wex)
            {
                throw wex;
            }
        }

        /// <summary>
        /// Posts the form fields to the OAuth base address plus "token" and reads the UTF-8 reply
        /// as a flat JSON object of string values. Both token fields must be present and non-empty
        /// before either one is stored, so the session is never left holding half of a new pair.
        /// </summary>
        private static bool CallOAuthServer(NameValueCollection nvcParams, ref VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession)
        {
            var strURI = GetOAuthAPIURI() + "token";

            using (var wb = new WebClient())
            {
                wb.Headers[HttpRequestHeader.Accept] = "application/json";                
                wb.Headers[HttpRequestHeader.ContentType] = "application/x-www-form-urlencoded";
                // UploadValues form-encodes nvcParams into the POST body. An HTTP error status
                // arrives as a WebException rather than a return value, so the code below only
                // sees successful replies.
                var response = wb.UploadValues(strURI, "POST", nvcParams);
                string strRespone = Encoding.UTF8.GetString(response);

                // An empty body is the only case that returns false, and objUserSession is left
                // untouched in that case.
                if (strRespone.Length == 0)
                {
                    return false;
                }
                var dValues = JsonConvert.DeserializeObject<Dictionary<string, string>>(strRespone);

                // Indexing the dictionary throws KeyNotFoundException when the server omits either
                // key. A JSON null value makes ToString throw NullReferenceException, and an empty
                // string reaches the check below.
                string strToken = dValues["access_token"].ToString();
                string strRefreshToken = dValues["refresh_token"].ToString();

                if (string.IsNullOrEmpty(strToken) || string.IsNullOrEmpty(strRefreshToken))
                {
                    throw new NullReferenceException("Token is null");
                }

                objUserSession.strSessionToken = strToken;
                objUserSession.strRefreshToken = strRefreshToken;
            }
            return true;
        }

        /// <summary>
        /// Asks the OAuth server to delete a refresh token by sending DELETE to "refreshtokens"
        /// with the token as the tokenId query value. The same token is repeated in a form body
        /// together with the client fields. The response text is read but not used, and any
        /// WebException is swallowed, so the caller gets no sign of whether revocation happened.
        /// </summary>
        public static void OAuth_Revoke(string strRefreshToken)
        {
            try
            {
                string strURI = GetOAuthAPIURI() + "refreshtokens?tokenId=" + strRefreshToken;

                NameValueCollection data = new NameValueCollection();
                data.Add("grant_type", "refresh_token");
                data.Add("refresh_token", strRefreshToken);
                data.Add("client_id", "YOUR_CLIENT_ID");
                data.Add("client_secret", "YOUR_CLIENT_SECRET");

                using (var wb = new WebClient())
                {
                    wb.Headers[HttpRequestHeader.Accept] = "application/json";
                    wb.Headers[HttpRequestHeader.ContentType] = "application/x-www-form-urlencoded";
                    var response = wb.UploadValues(strURI, "DELETE", data);
                    string responsebody = Encoding.UTF8.GetString(response);
                }
            }
            catch (WebException)
            {

            }

        }

        /// <summary>
        /// Fetches data from a portal address for one user and returns the body through
        /// strDataReceived. It first authenticates through clsMain.AuthenticateOnPortal, then
        /// issues a GET with the resulting tokens. It returns true only when authentication
        /// succeeded, the request completed and the X-API-STATUS header read exactly SUCCESS. A
        /// WebException adds a warning to lsMessage and returns false.
        /// </summary>
        public static bool ReturnObjectFromPortal(ref string strDataReceived, int lngFKUser, string strURI,
            GalneRen.WebResponse.Enums.Action vstrHTTP, ref List<VALRAVAN.clsBLLMessage> lsMessage)
        {

            string strUsername = "";
            string strPassword = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();
            bool bSubmitted = false;
            string strPortalSubmissionStatus = "";

            try
            {

                // AuthenticateOnPortal fills objUserSession with the tokens used by the request
                // below. When it returns false, nothing is sent and false is returned along with
                // whatever messages it added.
                if (clsMain.AuthenticateOnPortal(lngFKUser, ref lsMessage, ref objUserSession))
                {
                    clsAccount.GetLoginForPortal(ref strUsername, ref strPassword, ref lsMessage);
                    bSubmitted = RetrieveFromPortal(strURI, GalneRen.WebResponse.Enums.Action.GET.ToString(), objUserSession, ref strDataReceived, ref strPortalSubmissionStatus);
                    // RetrieveFromPortal returns true whenever the status header exists, whatever
                    // its value. This stricter check also rejects FAILED or any text other than
                    // SUCCESS. The comparison is case-sensitive, so "Success" also counts as
                    // failure.
                    if (strPortalSubmissionStatus != "SUCCESS")
                    {
                        bSubmitted = false;
                    }
                }
            }
            catch (WebException webex)
            {
                HandleWebException(webex, strURI, ref lsMessage);
                bSubmitted = false;
            }
            return bSubmitted;
        }

        /// <summary>
        /// Specific web exception handling
        /// </summary>
        private static void HandleWebException(WebException webex,
            string strErrorLocation, ref List<VALRAVAN.clsBLLMessage> lsMessage)
        {
            // Maps the HTTP status of the failed response to readable error text and appends
            // exactly one warning, whose location field is the caller's address. When the
            // exception carries no HTTP response, as with a DNS or connection failure, the generic
            // synchronisation text is kept. Statuses not listed, and ServiceUnavailable, also keep
            // that text.
            var code = (webex.Response as HttpWebResponse);

            string strMessage = "Synchronisation error";
            string strError = "An error occurred during synchronisation";
            if (code != null)
            {
                switch (code.StatusCode)
                {
                    case HttpStatusCode.BadGateway:
                        strError = "Bad Gateway";
                        break;
                    case HttpStatusCode.BadRequest:
                        strError = "Payload is null or invalid";
                        break;
                    case HttpStatusCode.Conflict:
                        strError = "Request could not be completed due to conflict";
                        break;
                    case HttpStatusCode.ExpectationFailed:
                        strError = "Expectation Failed";
                        break;
                    case HttpStatusCode.Forbidden:
                        strError = "Server refused request";
                        break;
                    case HttpStatusCode.GatewayTimeout:
                        strError = "Gateway Timeout";
                        break;
                    case HttpStatusCode.Gone:
                        strError = "Request resource no longer available";
                        break;
                    case HttpStatusCode.HttpVersionNotSupported:
                        strError = "Http Version Not Supported";
                        break;
                    case HttpStatusCode.InternalServerError:
                        strError = "Internal Server Error";
                        break;
                    case HttpStatusCode.LengthRequired:
                        strError = "Length Required";
                        break;
                    case HttpStatusCode.MethodNotAllowed:
                        strError = "Method Not Allowed";
                        break;
                    case HttpStatusCode.NotAcceptable:
                        strError = "Not Acceptable";
                        break;
                    case HttpStatusCode.NotFound:
                        strError = "Address not Found";
                        break;
                    case HttpStatusCode.NotImplemented:
                        strError = "Not Implemented";
                        break;
                    case HttpStatusCode.PreconditionFailed:
                        strError = "Precondition Failed";
                        break;
                    case HttpStatusCode.ProxyAuthenticationRequired:
                        strError = "Proxy Authentication Required";
                        break;
                    case HttpStatusCode.RequestEntityTooLarge:
                        strError = "Request is too large for the server to process";
                        break;
                    case HttpStatusCode.RequestTimeout:
                        strError = "The request has timed out";
                        break;
                    case HttpStatusCode.RequestUriTooLong:
                        strError = "Request uri is too long";
                        break;
                    case HttpStatusCode.RequestedRangeNotSatisfiable:
                        strError = "Requested Range Not Satisfiable";
                        break;
                    case HttpStatusCode.Unauthorized:
                        strError = "Request not authorized";
                        break;
                    case HttpStatusCode.UnsupportedMediaType:
                        strError = "Unsupported Media Type";
                        break;
                    case HttpStatusCode.PaymentRequired:
                        //QUnit request failed.
                        strError = "Insufficient QUnits to process this transaction. Please purchase additional units before proceeding.";
                        break;
                    case HttpStatusCode.ServiceUnavailable:
                        break;
                }
            }
            // The message type is Warning for every status, so callers cannot tell a payment
            // problem from a timeout by type. Only the error text tells them apart.
            lsMessage.Add(new VALRAVAN.clsBLLMessage(strMessage, strErrorLocation, strError, enmMessageType.Warning));
        }

        /// <summary>
        /// Serialises vobj to JSON and sends it to strURI with the HTTP verb named by vstrHTTP. The
        /// response body comes back in strDataReceived and the X-API-STATUS value in
        /// strPortalSubmissionStatus. Stored portal login details must be found and the user
        /// authenticated first; if either step fails, nothing is sent and false is returned. Unlike
        /// ReturnObjectFromPortal, the result is true whenever the status header was present, so
        /// callers must inspect strPortalSubmissionStatus themselves.
        /// </summary>
        public static bool SubmitObjectToPortal
            (object vobj, int lngFKUser, string strURI,
            GalneRen.WebResponse.Enums.Action vstrHTTP, ref string strDataReceived
            , ref string strPortalSubmissionStatus, ref List<VALRAVAN.clsBLLMessage> lsMessage)
        {

            bool bSubmitted = false;
            string strUsername = "";
            string strPassword = "";
            string strJSON = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();

            try
            {

                if (VALRAVAN.clsAccount.GetLoginForPortal(ref strUsername, ref strPassword, ref lsMessage))
                {
                    if (clsMain.AuthenticateOnPortal(lngFKUser, ref lsMessage, ref objUserSession))
                    {
                        strJSON = SerialiseObjectToJSON(vobj);
                        // The verb is the enum member's name, for example Action.GET.ToString()
                        // gives "GET". It must therefore be a method name that
                        // WebClient.UploadString accepts.
                        bSubmitted = SubmitJSONToPortal(strJSON, strURI, strUsername, vstrHTTP.ToString(), objUserSession, ref strDataReceived, ref strPortalSubmissionStatus);
                    }
                }
            }
            catch (WebException webex)
            {
                HandleWebException(webex, strURI, ref lsMessage);
                bSubmitted = false;
            }
            return bSubmitted;
        }

        /// <summary>
        /// Uses Newtonsoft's default settings. A null object becomes the text null, and
        /// serialisation errors propagate to the caller unchanged.
        /// </summary>
        private static string SerialiseObjectToJSON(object vobj)
        {
            string strJSON = "";
            try
            {
                strJSON = JsonConvert.SerializeObject(vobj);
            }
            catch (Exception)
            {

                throw;
            }
            return strJSON;
        }

        /// <summary>
        /// Performs a GET on strURI with the session and refresh tokens attached as headers by
        /// clsSecurity, and returns the raw body through rstrDataReceived. The result is true when
        /// the response carried an X-API-STATUS header, and objUserSession then picks up any
        /// renewed tokens. A WebException is not caught here and reaches the caller.
        /// </summary>
        internal static bool RetrieveFromPortal
            (string strURI, string vstrHttpMethod, VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession, ref string rstrDataReceived, ref string strPortalSubmissionStatus)
        {

            bool bConnected = true;
            VALRAVAN.clsBLLMessage objUserMessage = new VALRAVAN.clsBLLMessage();
            clsSecurity objClsSecurity = new clsSecurity();
            System.Net.WebClient client = new System.Net.WebClient();
            client.Encoding = Encoding.UTF8;
            client.Headers[HttpRequestHeader.ContentType] = "application/json";
            objClsSecurity.AddBearerToken(objUserSession.strSessionToken, ref client);
            objClsSecurity.AddRefreshHeader(objUserSession.strRefreshToken, ref client);

            // DownloadString throws a WebException on an error status or a connection failure.
            // Response headers exist only after this returns, so ReturnStatusAndTokens must come
            // after it.
            string strResponse = client.DownloadString(strURI);
            bConnected = ReturnStatusAndTokens(client, ref strPortalSubmissionStatus, ref objUserSession);
            rstrDataReceived = strResponse;
            return bConnected;
        }

        /// <summary>
        /// Sends strJSON as the request body with the given verb and a JSON content type, attaching
        /// both session tokens. It returns the raw response body through rstrDataReceived. The
        /// result is true when the reply has an X-API-STATUS header, after ReturnStatusAndTokens
        /// has copied any renewed tokens into objUserSession.
        /// </summary>
        internal static bool SubmitJSONToPortal(string strJSON, string strURI, string vstrUsername,
            string vstrHttpMethod, VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession, ref string rstrDataReceived, ref string strPortalSubmissionStatus)
        {
            bool bConnected = true;
            VALRAVAN.clsBLLMessage objUserMessage = new VALRAVAN.clsBLLMessage();
            clsSecurity objClsSecurity = new clsSecurity();
            System.Net.WebClient client = new System.Net.WebClient();
            client.Encoding = Encoding.UTF8;
            client.Headers[HttpRequestHeader.ContentType] = "application/json";
            objClsSecurity.AddBearerToken(objUserSession.strSessionToken, ref client);
            objClsSecurity.AddRefreshHeader(objUserSession.strRefreshToken, ref client);
            // UploadString encodes the JSON with client.Encoding, which is UTF-8 here, and uses
            // vstrHttpMethod such as POST or PUT as the request verb. An error status throws
            // WebException before the body is assigned below.
            string strResponse = client.UploadString(strURI, vstrHttpMethod, strJSON);
            rstrDataReceived = strResponse;
            bConnected = ReturnStatusAndTokens(client, ref strPortalSubmissionStatus, ref objUserSession);
            return bConnected;
        }

        /// <summary>
        /// Reads the outcome of the last request on client from its response headers. When
        /// X-API-STATUS is present, its text goes to strPortalSubmissionStatus and the method
        /// returns true whatever that text says. The access_token and X-TOKEN headers are read
        /// through clsWeb.ReturnResponseHeaderValue, with the current token passed as the third
        /// argument. Without the status header, the status becomes FAILED, the tokens stay as they
        /// were and false is returned.
        /// </summary>
        internal static bool ReturnStatusAndTokens(System.Net.WebClient client, ref string strPortalSubmissionStatus, ref VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession)
        {
            bool bConnected = false;
            try
            {
                if(client.ResponseHeaders["X-API-STATUS"] != null)
                {
                    strPortalSubmissionStatus = client.ResponseHeaders["X-API-STATUS"].ToString();
                    objUserSession.strSessionToken = clsWeb.ReturnResponseHeaderValue(client, "access_token", objUserSession.strSessionToken);
                    objUserSession.strRefreshToken = clsWeb.ReturnResponseHeaderValue(client, "X-TOKEN", objUserSession.strRefreshToken);
                    bConnected = true;
                }
                else
                {
                    strPortalSubmissionStatus = "FAILED";
                }
            }
            catch (Exception)
            {

                throw;
            }
            return bConnected;
        }

        /// <summary>
        /// Checks a user name and password against the authentication service with a GET to its
        /// base address plus strURI; clsSecurity.AddAuthHeader attaches the credentials. The raw
        /// reply text is returned as a string through robjResponse. Only a SUCCESS status leads to
        /// ReturnStatusAndTokens, which sets the session tokens and the submission status and gives
        /// the true result. Any other status returns false and leaves strPortalSubmissionStatus
        /// unchanged.
        /// </summary>
        internal static bool SubmitAuthenticateToPortal(string strURI, string vstrUsername, string vstrPassword,
            ref object robjResponse, ref VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession, ref string strPortalSubmissionStatus, ref List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool bConnected = false;
            VALRAVAN.clsBLLMessage objUserMessage = new VALRAVAN.clsBLLMessage();
            clsSecurity objClsSecurity = new clsSecurity();

            try
            {
                var serialiseOption = new JsonSerializerSettings
                {
                    NullValueHandling = NullValueHandling.Ignore,
                    MissingMemberHandling = MissingMemberHandling.Ignore
                };

                System.Net.WebClient client = new System.Net.WebClient();
                client.Encoding = Encoding.UTF8;
                client.Headers[HttpRequestHeader.ContentType] = "application/json";
                objClsSecurity.AddAuthHeader(vstrUsername, vstrPassword, ref client);
                client.Encoding = Encoding.UTF8;
                // The auth base address is prefixed here, so strURI is a path relative to it. An
                // HTTP error status throws a WebException, which the first catch below handles.
                robjResponse = client.DownloadString(GetAuthAPIURI() + strURI);
                // Exact string equality: a reply that differs in whitespace, field order or any
                // value does not produce this warning. The method then carries on to the status
                // check either way.
                if(robjResponse.ToString() == "{\"objResult\":{\"enmStatus\":2,\"intWPK\":0,\"intLocalID\":0,\"strErrorId\":\"Authentication Failure\",\"strMessage\":\"Username or password incorrect.\",\"strURL\":\"\"},\"objUserSession\":null}")
                    rlsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Not Authorised", "", "User Name or Password invalid", enmMessageType.Warning));

                // A missing or empty status header throws NullReferenceException. That exception
                // is not a WebException, so it is rethrown by the general catch rather than turned
                // into a message.
                string strApiStatus = GetApiStatus(client);
                if (strApiStatus == "SUCCESS")
                {
                    bConnected = ReturnStatusAndTokens(client, ref strPortalSubmissionStatus, ref objUserSession);
                }

            }
            catch (WebException webex)
            {
                // A WebException, for example an HTTP error status, becomes a warning holding the
                // exception's own text, and the method returns false.
                rlsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", webex.Message, enmMessageType.Warning));
                bConnected = false;
            }
            catch (Exception)
            {
                bConnected = false;
                throw;
            }
            return bConnected;
        }

        /// <summary>
        /// Throws an exception when null
        /// </summary>
        /// <param name="client"></param>
        /// <returns></returns>
        private static string GetApiStatus(System.Net.WebClient client)
        {
            string strApiStatus = "";
            
            // A missing header and an empty one both throw the same exception, so callers that get
            // a return value can rely on non-empty status text.
            if(client.ResponseHeaders["X-API-STATUS"] == null)
            {
                throw new NullReferenceException("API status is null.");
            }
            strApiStatus = client.ResponseHeaders["X-API-STATUS"].ToString();
            if (string.IsNullOrEmpty(strApiStatus))
            {
                throw new NullReferenceException("API status is null.");
            }

            return strApiStatus;
        }

        /// <summary>
        /// Turns an authentication reply into one message in rlsBLLMessage that carries the
        /// server's strMessage. A Failed record status is reported as a Warning and every other
        /// status as an Error. An empty or null body throws ArgumentNullException before any
        /// parsing.
        /// </summary>
        private static void HandleAuthenticationResponse(string strResponse, ref List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            if (string.IsNullOrEmpty(strResponse))
            {
                throw new ArgumentNullException("Response string is null.");
            }

            VALRAVAN.Classes.WebAPI.Responses.clsResult objResult = new VALRAVAN.Classes.WebAPI.Responses.clsResult();

            VALRAVAN.Classes.WebAPI.Responses.clsAuthenticateResponse objAuthenticateResponse = DeserialiseAuthenticationResponse(strResponse);
            objResult = objAuthenticateResponse.objResult;

            enmMessageType enmMessagetype = enmMessageType.Error;

            if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
            {
                enmMessagetype = enmMessageType.Warning;
            }

            rlsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Authentication", "", objResult.strMessage, enmMessagetype));
        }

        /// <summary>
        /// Parses the reply into clsAuthenticateResponse. JSON members with no matching property
        /// are ignored and null values are skipped, so extra or partly filled replies still parse.
        /// The JSON literal null yields no object and becomes a NullReferenceException, while
        /// malformed JSON makes Newtonsoft throw its own exception.
        /// </summary>
        private static VALRAVAN.Classes.WebAPI.Responses.clsAuthenticateResponse DeserialiseAuthenticationResponse(string strResponse)
        {
            if (string.IsNullOrEmpty(strResponse))
            {
                throw new ArgumentNullException("Response string is null.");
            }

            var serialiseOption = new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore,
                MissingMemberHandling = MissingMemberHandling.Ignore
            };

            VALRAVAN.Classes.WebAPI.Responses.clsAuthenticateResponse objAuthenticateResponse = JsonConvert.DeserializeObject<VALRAVAN.Classes.WebAPI.Responses.clsAuthenticateResponse>(strResponse, serialiseOption);
            if (objAuthenticateResponse == null)
            {
                throw new System.NullReferenceException("Authenticate response is null.");
            }

            return objAuthenticateResponse;
        }

        /// <summary>
        /// Returns the hard-coded uri of the portal api
        /// </summary>
        /// <returns></returns>
        internal static string GetAPIURI()
        {
            string strURI = "";
            string strIniFilePath;

            string strAppURIServer = "";
            string strAppURIClient = "";

            // Reads PortalEndpoint from the Database section of DataFiles\Payroll.ini in the
            // folder that holds this assembly. The file is parsed again on every call.
            strIniFilePath = Assembly.GetExecutingAssembly().Location;

            strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";

            IniParser objIniParser = new IniParser(strIniFilePath);

            strAppURIServer = objIniParser.GetSetting("Database", "PortalEndpoint");

            //Live
            string cstrURI = "https://api.services.example/";
            string cstrURIClient1 = "api/v0.2/";

            //Staging
            string cstrURI_Staging = "https://staging-api.services.example/";
            string cstrURIClient_Staging = "api/v0.2/";

            //Testing
            string cstrURI_Testing = "http://testing-api.services.example/";
            string cstrURIClient_Testing = "api/v0.2/";

            //Local
            string cstrURI_Local = "http://localhost:55038/";
            string cstrURIClient_Local = "api/v0.2/";

            try
            {
                // Matching is case-insensitive through ToUpper: Development picks the local port,
                // Testing and Staging pick their own hosts, and any other value or a null setting
                // picks live. For example, PortalEndpoint=staging gives the staging host followed
                // by api/v0.2/, and callers then append a relative path such as TestConnection.
                if(strAppURIServer!=null)
                {
                    if (strAppURIServer.ToUpper() == "Development".ToUpper())
                    {
                        strURI = cstrURI_Local + cstrURIClient_Local;
                    }
                    else if (strAppURIServer.ToUpper() == "Testing".ToUpper())
                    {
                        strURI = cstrURI_Testing + cstrURIClient_Testing;
                    }
                    else if (strAppURIServer.ToUpper() == "Staging".ToUpper())
                    {
                        strURI = cstrURI_Staging + cstrURIClient_Staging;
                    }
                    else
                    {
                        strURI = cstrURI + cstrURIClient1;
                    }

                }
                else
                {
                    strURI = cstrURI + cstrURIClient1;

                }
            }
            catch (Exception)
            {
                throw;
            }

            return strURI;
        }

        /// <summary>
        /// Makes the same choice from the same PortalEndpoint setting as GetAPIURI, but for the
        /// second API's hosts, each ending in api/v2/. Here the testing host also uses https.
        /// </summary>
        internal static string GetAPI2URI()
        {
            string strURI = "";
            string strIniFilePath;

            string strAppURIServer = "";
            string strAppURIClient = "";

            strIniFilePath = Assembly.GetExecutingAssembly().Location;

            strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";

            IniParser objIniParser = new IniParser(strIniFilePath);

            strAppURIServer = objIniParser.GetSetting("Database", "PortalEndpoint");

            //Live
            string cstrURI = "https://api2.cloud.example/";
            string cstrURIClient1 = "api/v2/";

            //Staging
            string cstrURI_Staging = "https://staging-api2.cloud.example/";
            string cstrURIClient_Staging = "api/v2/";

            //Testing
            string cstrURI_Testing = "https://testing-api2.cloud.example/";
            string cstrURIClient_Testing = "api/v2/";

            //Local
            string cstrURI_Local = "http://localhost:60363/";
            string cstrURIClient_Local = "api/v2/";

            try
            {
                if (strAppURIServer != null)
                {
                    if (strAppURIServer.ToUpper() == "Development".ToUpper())
                    {
                        strURI = cstrURI_Local + cstrURIClient_Local;
                    }
                    else if (strAppURIServer.ToUpper() == "Testing".ToUpper())
                    {
                        strURI = cstrURI_Testing + cstrURIClient_Testing;
                    }
                    else if (strAppURIServer.ToUpper() == "Staging".ToUpper())
                    {
                        strURI = cstrURI_Staging + cstrURIClient_Staging;
                    }
                    else
                    {
                        strURI = cstrURI + cstrURIClient1;
                    }

                }
                else
                {
                    strURI = cstrURI + cstrURIClient1;

                }
            }
            catch (Exception)
            {
                throw;
            }

            return strURI;
        }

        /// <summary>
        /// Makes the same PortalEndpoint choice for the authentication service, whose addresses end
        /// in api/ with no version segment. SubmitAuthenticateToPortal and TestAuthConnection
        /// append their paths to this base.
        /// </summary>
        internal static string GetAuthAPIURI()
        {
            string strURI = "";
            string strIniFilePath;

            string strAppURIServer = "";
            string strAppURIClient = "";

            strIniFilePath = Assembly.GetExecutingAssembly().Location;

            strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";

            IniParser objIniParser = new IniParser(strIniFilePath);

            strAppURIServer = objIniParser.GetSetting("Database", "PortalEndpoint");

            //Live
            string cstrURI = "https://auth.services.example/";
            string cstrURIClient1 = "api/";

            //Staging
            string cstrURI_Staging = "https://staging-auth.services.example/";
            string cstrURIClient_Staging = "api/";

            //Testing
            string cstrURI_Testing = "http://testing-auth.services.example/";
            string cstrURIClient_Testing = "api/";

            //Local
            string cstrURI_Local = "http://localhost:51106/";
            string cstrURIClient_Local = "api/";

            try
            {
                if (strAppURIServer != null)
                {
                    if (strAppURIServer.ToUpper() == "Development".ToUpper())
                    {
                        strURI = cstrURI_Local + cstrURIClient_Local;
                    }
                    else if (strAppURIServer.ToUpper() == "Testing".ToUpper())
                    {
                        strURI = cstrURI_Testing + cstrURIClient_Testing;
                    }
                    else if (strAppURIServer.ToUpper() == "Staging".ToUpper())
                    {
                        strURI = cstrURI_Staging + cstrURIClient_Staging;
                    }
                    else
                    {
                        strURI = cstrURI + cstrURIClient1;
                    }

                }
                else
                {
                    strURI = cstrURI + cstrURIClient1;

                }
            }
            catch (Exception)
            {
                throw;
            }

            return strURI;
        }

        /// <summary>
        /// Returns the hard-coded uri of the oauth api
        /// </summary>
        /// <returns></returns>
        internal static string GetOAuthAPIURI()
        {
            string strURI = "";

            string strIniFilePath;
            string strAppURIServer = "";

            strIniFilePath = Assembly.GetExecutingAssembly().Location;

            strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";

            IniParser objIniParser = new IniParser(strIniFilePath);

            strAppURIServer = objIniParser.GetSetting("Database", "PortalEndpoint");

            //Live
            string strURI_Live = "https://authorisation.cloud.example/" + "/api/";

            //Staging
            string strURI_Staging = "https://staging-authorisation.cloud.example/" + "/api/";

            //Testing
            string strURI_Testing = "https://testing-authorisation.cloud.example/" + "/api/";

            //Dev
            string strURI_Development = "http://localhost:58898/" + "/api/";

            try
            {
                // Uses the same case-insensitive choice as the other address methods. The result
                // ends in /api/, and callers append token, refreshtokens?tokenId=… or
                // TestConnection.
                if (strAppURIServer != null)
                {
                    if (strAppURIServer.ToUpper() == "Development".ToUpper())
                    {
                        strURI = strURI_Development;

                    }
                    else if (strAppURIServer.ToUpper() == "Testing".ToUpper())
                    {
                        strURI = strURI_Testing;

                    }
                    else if (strAppURIServer.ToUpper() == "Staging".ToUpper())
                    {
                        strURI = strURI_Staging;
                    }
                    else
                    {
                        strURI = strURI_Live;
                    }

                }
                else
                {
                    strURI = strURI_Live;

                }
            }
            catch (Exception)
            {
                throw;
            }

            return strURI;
        }
        /// <summary>
        /// Checks that the first API answers at TestConnection by issuing a GET with both tokens
        /// set to the text Test. Success means only that no WebException occurred; the returned
        /// status, the body and whether X-API-STATUS was present are all ignored. A WebException
        /// adds a warning with its text and returns false, and any other exception is rethrown.
        /// </summary>
        public bool TestAPIConnection(ref List<VALRAVAN.clsBLLMessage> rlsMessage)
        {
            string strResponse1 = "";
            string strURI = GetAPIURI() + "TestConnection";
            string strDataReceived = "";
            string strSubmissionResult = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();
            bool bTestAPIConnection = false;
            VALRAVAN.clsBLLMessage objBLLMessage = new VALRAVAN.clsBLLMessage();
            List<VALRAVAN.clsBLLMessage> lstrBLLMessage = new List<VALRAVAN.clsBLLMessage>();

            try
            {
                objUserSession.strRefreshToken = "Test";
                objUserSession.strSessionToken = "Test";
                RetrieveFromPortal(strURI, GalneRen.WebResponse.Enums.Action.GET.ToString(), objUserSession, ref strDataReceived, ref strSubmissionResult);
                //Beyond here - this will occur if the connection is successful. If not it will generate a WebException and be handled.
                bTestAPIConnection = true;
            }
            catch (WebException webex)
            {
                rlsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", webex.Message, enmMessageType.Warning));
                bTestAPIConnection = false;

            }
            catch (Exception)
            {
                bTestAPIConnection = false;
                throw;
            }
            return bTestAPIConnection;
        }
        /// <summary>
        /// Checks the second API by requesting environment/versions through WebApiClient for user
        /// 0. Removing "v2/" turns a base ending in api/v2/ plus environment/versions into
        /// api/environment/versions. The check succeeds only when a non-empty body parses to a DTO
        /// whose strCurrentAPIVersion is set. An empty body, a null DTO or a missing version
        /// returns false without adding any message.
        /// </summary>
        public bool TestAPI2Connection(ref List<VALRAVAN.clsBLLMessage> rlsMessage)
        {
            string strResponse1 = "";
            string strURI = GetAPI2URI() + "environment/versions";
            string strDataReceived = "";
            string strSubmissionResult = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();
            bool bTestAPIConnection = false;
            VALRAVAN.clsBLLMessage objBLLMessage = new VALRAVAN.clsBLLMessage();
            List<VALRAVAN.clsBLLMessage> lstrBLLMessage = new List<VALRAVAN.clsBLLMessage>();
            EnvironmentDto objEnvironmentDto = new EnvironmentDto();

            try
            {
                objUserSession.strRefreshToken = "Test";
                objUserSession.strSessionToken = "Test";
                strURI = strURI.Replace("v2/", ""); //The environment does not exist in v2
                WebApiClient wbClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.GET, strURI);
                strDataReceived = wbClient.ReturnObjectFromPortal(0, ref rlsMessage);
                // A false result on this path adds no message. IsUserAbleToConnectToRemoteServer
                // judges success by message count, so it can still report success here unless
                // WebApiClient itself added a message.
                if(!string.IsNullOrEmpty(strDataReceived) && strDataReceived != "")
                {
                    // Malformed JSON makes Newtonsoft throw a JsonException. That is not a
                    // WebException, so the general catch below rethrows it.
                    objEnvironmentDto = JsonConvert.DeserializeObject<EnvironmentDto>(strDataReceived);
                    if (objEnvironmentDto == null || objEnvironmentDto.strCurrentAPIVersion == null)
                    {
                        bTestAPIConnection = false;
                    }
                    else
                    {
                        bTestAPIConnection = true;
                    }
                }
            }
            catch (WebException webex)
            {
                rlsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", webex.Message, enmMessageType.Warning));
                bTestAPIConnection = false;

            }
            catch (Exception)
            {
                bTestAPIConnection = false;
                throw;
            }
            return bTestAPIConnection;
        }
        /// <summary>
        /// Runs the same reachability check as TestAPIConnection, aimed at the OAuth server's
        /// TestConnection address. Only a WebException counts as failure.
        /// </summary>
        public bool TestAuthorisationConnection(ref List<VALRAVAN.clsBLLMessage> rlsMessage)
        {
            string strURI = GetOAuthAPIURI() + "TestConnection";
            string strDataReceived = "";
            string strSubmissionResult = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();
            bool bTestAPIConnection = false;
            VALRAVAN.clsBLLMessage objBLLMessage = new VALRAVAN.clsBLLMessage();
            List<VALRAVAN.clsBLLMessage> lstrBLLMessage = new List<VALRAVAN.clsBLLMessage>();

            try
            {
                objUserSession.strRefreshToken = "Test";
                objUserSession.strSessionToken = "Test";
                RetrieveFromPortal(strURI, GalneRen.WebResponse.Enums.Action.GET.ToString(), objUserSession, ref strDataReceived, ref strSubmissionResult);
                //Beyond here - this will occur if the connection is successful. If not it will generate a WebException and be handled.
                bTestAPIConnection = true;
            }
            catch (WebException webex)
            {
                rlsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", webex.Message, enmMessageType.Warning));
                bTestAPIConnection = false;

            }
            catch (Exception)
            {
                bTestAPIConnection = false;
                throw;
            }
            return bTestAPIConnection;
        }
        /// <summary>
        /// Runs the same reachability check against the authentication service's TestConnection
        /// address, with the same rules for success and messages.
        /// </summary>
        public bool TestAuthConnection(ref List<VALRAVAN.clsBLLMessage> rlsMessage)
        {
            string strURI = GetAuthAPIURI() + "TestConnection";
            string strDataReceived = "";
            string strSubmissionResult = "";
            VALRAVAN.Classes.WebAPI.Responses.clsUserSession objUserSession = new VALRAVAN.Classes.WebAPI.Responses.clsUserSession();
            bool bTestAPIConnection = false;
            VALRAVAN.clsBLLMessage objBLLMessage = new VALRAVAN.clsBLLMessage();
            List<VALRAVAN.clsBLLMessage> lstrBLLMessage = new List<VALRAVAN.clsBLLMessage>();

            try
            {
                objUserSession.strRefreshToken = "Test";
                objUserSession.strSessionToken = "Test";
                RetrieveFromPortal(strURI, GalneRen.WebResponse.Enums.Action.GET.ToString(), objUserSession, ref strDataReceived, ref strSubmissionResult);
                //Beyond here - this will occur if the connection is successful. If not it will generate a WebException and be handled.
                bTestAPIConnection = true;
            }
            catch (WebException webex)
            {
                rlsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", webex.Message, enmMessageType.Warning));
                bTestAPIConnection = false;

            }
            catch (Exception)
            {
                bTestAPIConnection = false;
                throw;
            }
            return bTestAPIConnection;
        }

        /// <summary>
        /// Runs the connection checks in order: OAuth server, then authentication service, then the
        /// first or second API. Each later check runs only when the earlier one returned true. The
        /// overall result is true only when no message was collected, so a failing check counts
        /// only through the warning it adds. The messages live in a local list and are not
        /// returned.
        /// </summary>
        public bool IsUserAbleToConnectToRemoteServer()
        {
            bool bResult = false;
            List<VALRAVAN.clsBLLMessage> lsMessage = new List<VALRAVAN.clsBLLMessage>();

            try
            {
                string strIniFilePath = Assembly.GetExecutingAssembly().Location;
                strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";
                string strAPIVersion;
                IniParser objIniParser = new IniParser(strIniFilePath);
                strAPIVersion = objIniParser.GetSetting("Database", "APIVersion");

                if (TestAuthorisationConnection(ref lsMessage))
                {
                    if (TestAuthConnection(ref lsMessage))
                    {
                        // The comparison is exact, so only "2" selects the second API. Values such
                        // as "2.0" or " 2", or a null setting, select the first.
                        if (strAPIVersion == "2")
                        {
                            TestAPI2Connection(ref lsMessage);
                        }
                        else
                        {
                            TestAPIConnection(ref lsMessage);
                        }
                    }
                }

                if (lsMessage.Count == 0)
                {
                    bResult = true;
                }
            }
            catch (Exception)
            {
                throw;
            }
            return bResult;
        }

        /// <summary>
        /// Runs the same sequence as IsUserAbleToConnectToRemoteServer but collects messages in the
        /// caller's list, so the reasons stay visible. It has no catch, so non-web exceptions reach
        /// the caller directly. Because success is judged by the list's count, a list that already
        /// holds messages on entry makes this return false even when every check passes.
        /// </summary>
        public bool IsUserAbleToConnectToRemoteServerVersion2(ref List<VALRAVAN.clsBLLMessage> lsMessage)
        {
            bool bResult = false;
            string strIniFilePath = Assembly.GetExecutingAssembly().Location;
            strIniFilePath = Path.GetDirectoryName(strIniFilePath) + "\\DataFiles\\Payroll.ini";
            IniParser objIniParser = new IniParser(strIniFilePath);
            string strAPIVersion = objIniParser.GetSetting("Database", "APIVersion");

            if (TestAuthorisationConnection(ref lsMessage))
            {
                if (TestAuthConnection(ref lsMessage))
                {
                    if (strAPIVersion == "2")
                    {
                        TestAPI2Connection(ref lsMessage);
                    }
                    else
                    {
                        TestAPIConnection(ref lsMessage);
                    }
                }
            }

            if (lsMessage.Count == 0)
            {
                bResult = true;
            }
            return bResult;
        }
    }
}
