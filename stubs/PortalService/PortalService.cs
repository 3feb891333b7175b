// Stand-in for the online employer/employee portal and its sign-in servers, which these machines
// cannot reach: a small local HTTP service on the four localhost ports the payroll's
// "PortalEndpoint=Development" setting points at (OAuth server 58898, auth API 51106, API v0.2
// 55038, API v2 60363). It signs in the accounts of its data file and keeps what the payroll
// uploads (companies, their records, employees, payslips, P45s, P60s, reports), giving each record
// a web key. Records and field changes made on the portal by its own users are the ones its data
// file holds as new (records "_enmState": 0, field changes "lngenmProcessState": 0); the download
// routes hand them out until the payroll reports what it did with them. Uploads run as jobs that
// are complete when answered, and job polls answer from the jobs it holds. A customer's uploads
// use up its "lngQUnits"; with none left the portal answers 402 Payment Required, as for an unpaid
// account. Product connection activation is always refused. Messages and codes are its own.
// Start: mono PortalService.exe [data file] (default data/portal.json beside the exe; the file is
// written back after every change)
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Web;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace PortalService
{
    public class PortalService : IDisposable
    {
        public const int intOAUTH_PORT = 58898, intAUTH_PORT = 51106, intAPI_PORT = 55038, intAPI2_PORT = 60363;

        // Portal states of a record (as the payroll's PortalProcessState): new on the portal, taken
        // by the payroll, in step with the payroll, rejected by the payroll.
        private const int intSTATE_NEW = 0, intSTATE_TAKEN = 1, intSTATE_IN_STEP = 2, intSTATE_REJECTED = 3;
        // Record results (as RecordStatus) and job statuses.
        private const int intRESULT_SUCCESS = 1, intRESULT_FAILED = 2, intRESULT_ARCHIVED = 4;
        private const int intJOB_COMPLETE = 2, intJOB_FAIL_VALIDATION = 3;
        // Database operations of a downloaded record (as DatabaseOperation).
        private const int intOPERATION_INSERT = 0, intOPERATION_UPDATE = 2;

        // The record lists of a company in the API v2 payloads and the entity each holds.
        private static readonly string[,] marrCompanyLists =
        {
            { "AdditionDeductions", "AdditionDeduction" }, { "AEGroups", "AEGroup" }, { "Departments", "Department" },
            { "Divisions", "Division" }, { "EOYTotals", "EOYTotal" }, { "Locations", "Location" },
            { "PaymentSources", "PaymentSource" }, { "PayrollGroups", "PayrollGroup" }, { "PensionFunds", "PensionFund" }
        };

        private class Answer
        {
            public int Status = 200;
            public string Body = "";
            public string ContentType = "application/json";
            public Dictionary<string, string> Headers = new Dictionary<string, string>();
        }

        private class Request
        {
            public int Port;
            public string Method;
            public string[] Path;
            public NameValueCollection Query;
            public NameValueCollection Headers;
            public string Body;
            public JObject Account;
        }

        private readonly List<HttpListener> mlsListeners = new List<HttpListener>();
        private readonly string mstrDataFile;
        private readonly JObject mobjStore;
        private readonly Dictionary<string, JObject> mdicSessions = new Dictionary<string, JObject>();
        private readonly Dictionary<string, JObject> mdicRefreshTokens = new Dictionary<string, JObject>();
        private readonly object mobjLock = new object();

        public PortalService(string vstrDataFile)
        {
            mstrDataFile = vstrDataFile;
            mobjStore = JObject.Parse(File.ReadAllText(vstrDataFile));
            foreach (string strName in new[] { "Accounts", "Customers", "Jobs" })
                if (mobjStore[strName] == null) mobjStore[strName] = new JArray();
            if (mobjStore["Records"] == null) mobjStore["Records"] = new JObject();
            if (mobjStore["NextKey"] == null) mobjStore["NextKey"] = 1;

            foreach (int intPort in new[] { intOAUTH_PORT, intAUTH_PORT, intAPI_PORT, intAPI2_PORT })
            {
                HttpListener objListener = new HttpListener();
                objListener.Prefixes.Add("http://localhost:" + intPort + "/");
                mlsListeners.Add(objListener);
            }
        }

        public void Start()
        {
            foreach (HttpListener objListener in mlsListeners)
            {
                objListener.Start();
                new Thread(() => Listen(objListener)) { IsBackground = true }.Start();
            }
        }

        public void Dispose()
        {
            foreach (HttpListener objListener in mlsListeners) objListener.Close();
        }

        private void Listen(HttpListener vobjListener)
        {
            while (true)
            {
                HttpListenerContext objContext;
                try { objContext = vobjListener.GetContext(); }
                catch (Exception ex) when (ex is HttpListenerException || ex is ObjectDisposedException || ex is InvalidOperationException) { return; }
                ThreadPool.QueueUserWorkItem(_ => Serve(objContext));
            }
        }

        private void Serve(HttpListenerContext vobjContext)
        {
            Answer objAnswer;
            try
            {
                HttpListenerRequest objRequest = vobjContext.Request;
                string strBody;
                using (StreamReader objReader = new StreamReader(objRequest.InputStream, Encoding.UTF8)) strBody = objReader.ReadToEnd();
                Request objCall = new Request
                {
                    Port = objRequest.Url.Port,
                    Method = objRequest.HttpMethod.ToUpperInvariant(),
                    // The payroll joins some addresses with a doubled "/": empty segments are dropped.
                    Path = objRequest.Url.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(Uri.UnescapeDataString).ToArray(),
                    Query = HttpUtility.ParseQueryString(objRequest.Url.Query),
                    Headers = objRequest.Headers,
                    Body = strBody
                };
                lock (mobjLock) objAnswer = Route(objCall);
            }
            catch (Exception ex)
            {
                objAnswer = Error(500, ex.Message);
            }

            try
            {
                HttpListenerResponse objResponse = vobjContext.Response;
                objResponse.StatusCode = objAnswer.Status;
                objResponse.ContentType = objAnswer.ContentType;
                foreach (KeyValuePair<string, string> kvp in objAnswer.Headers) objResponse.AddHeader(kvp.Key, kvp.Value);
                byte[] bytBody = Encoding.UTF8.GetBytes(objAnswer.Body);
                objResponse.ContentLength64 = bytBody.Length;
                objResponse.OutputStream.Write(bytBody, 0, bytBody.Length);
                objResponse.Close();
            }
            catch (Exception ex) when (ex is HttpListenerException || ex is IOException || ex is ObjectDisposedException) { }
        }

        private Answer Route(Request vobjCall)
        {
            string[] arrPath = vobjCall.Path.Select(s => s.ToLowerInvariant()).ToArray();
            if (arrPath.Length < 1 || arrPath[0] != "api") return Error(404, "Not found");
            string strRoute = string.Join("/", arrPath.Skip(1));

            if (strRoute == "testconnection" || (vobjCall.Port == intAPI_PORT && strRoute == "v0.2/testconnection"))
                return Json(true);

            switch (vobjCall.Port)
            {
                case intOAUTH_PORT:
                    if (strRoute == "token" && vobjCall.Method == "POST") return Token(vobjCall);
                    if (strRoute == "refreshtokens" && vobjCall.Method == "DELETE") return RevokeToken(vobjCall);
                    break;
                case intAUTH_PORT:
                    if (strRoute == "user2/login" && vobjCall.Method == "GET") return Login(vobjCall);
                    if (strRoute == "productconnection/activate" || strRoute == "productconnection/activation")
                        return WithAccount(vobjCall, () => Activate(strRoute.EndsWith("activate")));
                    break;
                case intAPI2_PORT:
                    if (strRoute == "environment/versions" && vobjCall.Method == "GET")
                        return Json(new JObject { ["strCurrentAPIVersion"] = "2" });
                    if (arrPath.Length > 2 && arrPath[1] == "v2") return WithAccount(vobjCall, () => RouteApi2(vobjCall, arrPath.Skip(2).ToArray()));
                    break;
                case intAPI_PORT:
                    if (arrPath.Length > 2 && arrPath[1] == "v0.2") return WithAccount(vobjCall, () => RouteApi(vobjCall, arrPath.Skip(2).ToArray()));
                    break;
            }
            return Error(404, "Not found");
        }

        #region Sign-in

        private JObject FindAccount(string vstrEmail, string vstrPassword)
        {
            return mobjStore["Accounts"].Children<JObject>().FirstOrDefault(a =>
                string.Equals((string)a["strEmailAddress"], vstrEmail, StringComparison.OrdinalIgnoreCase) && (string)a["strPassword"] == vstrPassword);
        }

        private JObject NewSession(JObject vobjAccount, out string rstrRefreshToken)
        {
            string strAccessToken = Guid.NewGuid().ToString("N");
            rstrRefreshToken = Guid.NewGuid().ToString("N");
            mdicSessions[strAccessToken] = vobjAccount;
            mdicRefreshTokens[rstrRefreshToken] = vobjAccount;
            return new JObject { ["access_token"] = strAccessToken, ["refresh_token"] = rstrRefreshToken };
        }

        /// <summary>OAuth password and refresh-token grants, posted as form fields.</summary>
        private Answer Token(Request vobjCall)
        {
            NameValueCollection nvcForm = HttpUtility.ParseQueryString(vobjCall.Body);
            JObject objAccount = null;
            switch (nvcForm["grant_type"])
            {
                case "password":
                    objAccount = FindAccount(nvcForm["username"], nvcForm["password"]);
                    break;
                case "refresh_token":
                    string strRefreshToken = nvcForm["refresh_token"] ?? "";
                    if (mdicRefreshTokens.TryGetValue(strRefreshToken, out objAccount)) mdicRefreshTokens.Remove(strRefreshToken);
                    break;
                default:
                    return Json(new JObject { ["error"] = "unsupported_grant_type" }, 400);
            }
            if (objAccount == null) return Json(new JObject { ["error"] = "invalid_grant" }, 400);

            string strNewRefreshToken;
            JObject objTokens = NewSession(objAccount, out strNewRefreshToken);
            objTokens["token_type"] = "bearer";
            return Json(objTokens);
        }

        private Answer RevokeToken(Request vobjCall)
        {
            mdicRefreshTokens.Remove(vobjCall.Query["tokenId"] ?? "");
            return Json(true);
        }

        /// <summary>
        /// The payroll's sign-in: "X-AUTH" carries the Base64 of "email:password". The tokens go
        /// back in the "access_token" and "X-TOKEN" headers, the session in the body.
        /// </summary>
        private Answer Login(Request vobjCall)
        {
            JObject objAccount = null;
            if (vobjCall.Headers["X-DEVELOPER-KEY"] != null)
            {
                try
                {
                    string strLogin = Encoding.UTF8.GetString(Convert.FromBase64String(vobjCall.Headers["X-AUTH"] ?? ""));
                    int intColon = strLogin.IndexOf(':');
                    if (intColon > 0) objAccount = FindAccount(strLogin.Substring(0, intColon), strLogin.Substring(intColon + 1));
                }
                catch (FormatException) { }
            }

            JObject objResult = new JObject { ["enmStatus"] = intRESULT_FAILED, ["intWPK"] = 0, ["intLocalID"] = 0, ["strErrorId"] = "Authentication Failure", ["strMessage"] = "Username or password incorrect.", ["strURL"] = "" };
            if (objAccount == null)
                return Json(new JObject { ["objResult"] = objResult, ["objUserSession"] = null }, 200, "FAILED");

            if (vobjCall.Query["blnClearActiveSessions"] == "true")
                foreach (string strToken in mdicSessions.Where(kvp => kvp.Value == objAccount).Select(kvp => kvp.Key).ToList()) mdicSessions.Remove(strToken);

            string strRefreshToken;
            JObject objTokens = NewSession(objAccount, out strRefreshToken);
            objResult["enmStatus"] = intRESULT_SUCCESS;
            objResult["intWPK"] = objAccount["intWPKPortalUser"];
            objResult["strErrorId"] = "";
            objResult["strMessage"] = "Signed in.";
            JObject objSession = new JObject
            {
                ["intWPKPortalRegistration"] = objAccount["intWPKPortalRegistration"],
                ["intWPKPortalUser"] = objAccount["intWPKPortalUser"],
                ["strEmailAddress"] = objAccount["strEmailAddress"],
                ["strForename"] = objAccount["strForename"],
                ["strSurname"] = objAccount["strSurname"],
                ["strSessionToken"] = objTokens["access_token"],
                ["strRefreshToken"] = strRefreshToken,
                ["intRole"] = objAccount["intRole"]
            };
            Answer objAnswer = Json(new JObject { ["objResult"] = objResult, ["objUserSession"] = objSession });
            objAnswer.Headers["access_token"] = (string)objTokens["access_token"];
            objAnswer.Headers["X-TOKEN"] = strRefreshToken;
            return objAnswer;
        }

        /// <summary>A call to the APIs needs the bearer token of a session.</summary>
        private Answer WithAccount(Request vobjCall, Func<Answer> vfnAnswer)
        {
            string strAuthorization = vobjCall.Headers["Authorization"] ?? "";
            if (!strAuthorization.StartsWith("Bearer ") || !mdicSessions.TryGetValue(strAuthorization.Substring(7), out vobjCall.Account))
                return Error(401, "Session not recognised. Please sign in again.");
            mobjCurrent = vobjCall;
            return vfnAnswer();
        }

        private Request mobjCurrent;

        /// <summary>Connection codes are the portal operator's to issue: none is accepted here.</summary>
        private Answer Activate(bool vblnResultResponse)
        {
            JObject objResult = new JObject { ["enmStatus"] = intRESULT_FAILED, ["intWPK"] = 0, ["intLocalID"] = 0, ["strErrorId"] = "Activation", ["strMessage"] = "The connection code is not recognised.", ["strURL"] = "" };
            return vblnResultResponse ? Json(new JObject { ["lsResult"] = new JArray(objResult) }, 200, "FAILED") : Json("", 200, "FAILED");
        }

        #endregion

        #region Store

        private string CustomerId => (string)mobjCurrent.Account["strCustomerId"];

        private JObject Customer => mobjStore["Customers"].Children<JObject>().FirstOrDefault(c => (string)c["Id"] == CustomerId);

        private JArray Records(string vstrEntity)
        {
            JObject objRecords = (JObject)mobjStore["Records"];
            if (objRecords[vstrEntity] == null) objRecords[vstrEntity] = new JArray();
            return (JArray)objRecords[vstrEntity];
        }

        /// <summary>The customer's live records of an entity.</summary>
        private IEnumerable<JObject> Live(string vstrEntity)
        {
            return Records(vstrEntity).Children<JObject>().Where(r => (string)r["_strCustomerId"] == CustomerId && !(bool)(r["_blnArchived"] ?? false));
        }

        private static long Key(JObject vobjRecord, string vstrEntity)
        {
            return (long?)vobjRecord["lngWPK" + vstrEntity] ?? 0;
        }

        private JObject FindById(string vstrEntity, string vstrId)
        {
            if (string.IsNullOrEmpty(vstrId)) return null;
            long lngKey;
            return Records(vstrEntity).Children<JObject>().FirstOrDefault(r => (string)r["_strCustomerId"] == CustomerId &&
                ((string)r["strId"] == vstrId || (long.TryParse(vstrId, out lngKey) && Key(r, vstrEntity) == lngKey)));
        }

        private void Save()
        {
            File.WriteAllText(mstrDataFile, mobjStore.ToString(Formatting.Indented));
        }

        /// <summary>Takes one of the customer's units for an upload; false when none is left.</summary>
        private bool Charge()
        {
            JObject objCustomer = Customer;
            int intUnits = objCustomer == null ? 0 : (int?)objCustomer["lngQUnits"] ?? 0;
            if (intUnits <= 0) return false;
            objCustomer["lngQUnits"] = intUnits - 1;
            return true;
        }

        /// <summary>
        /// Keeps an uploaded record: a record with a known strId (or web key) is updated, any other
        /// gets a new web key; a record sent as deleted is archived. The record's lists are left to
        /// the caller. Answers the record's SaveResultDto.
        /// </summary>
        private JObject Keep(string vstrEntity, JObject vobjRecord, Dictionary<string, long> vdicParentKeys = null)
        {
            string strId = (string)vobjRecord["strId"];
            int intLocalID = (int?)vobjRecord["lngPK" + vstrEntity] ?? 0;
            // A record without an Id of its own under a parent, such as a company's settings, is the parent's one record of its kind.
            bool blnOnePerParent = string.IsNullOrEmpty(strId) && intLocalID == 0 && vdicParentKeys != null && vdicParentKeys.Count > 0;
            if (string.IsNullOrEmpty(strId) && intLocalID == 0 && !blnOnePerParent) return Result(intRESULT_FAILED, 0, strId, vstrEntity + " has no Id.");

            JObject objStored = blnOnePerParent ? Records(vstrEntity).Children<JObject>().FirstOrDefault(r => (string)r["_strCustomerId"] == CustomerId &&
                vdicParentKeys.All(kvp => (long?)r[kvp.Key] == kvp.Value)) : FindById(vstrEntity, strId);
            if (objStored == null && Key(vobjRecord, vstrEntity) > 0) objStored = FindById(vstrEntity, Key(vobjRecord, vstrEntity).ToString());
            if (objStored == null && intLocalID > 0)
                objStored = Records(vstrEntity).Children<JObject>().FirstOrDefault(r => (string)r["_strCustomerId"] == CustomerId && (int?)r["_lngLocalID"] == intLocalID);
            if (objStored != null && (bool)(objStored["_blnArchived"] ?? false))
                return Result(intRESULT_ARCHIVED, Key(objStored, vstrEntity), strId, vstrEntity + " has been archived on the portal.", intLocalID);

            JObject objCopy = new JObject(vobjRecord.Properties().Where(p => !(p.Value is JArray) && !(p.Value is JObject)));
            if (vdicParentKeys != null) foreach (KeyValuePair<string, long> kvp in vdicParentKeys) objCopy[kvp.Key] = kvp.Value;
            if (objStored == null)
            {
                long lngKey = (long)mobjStore["NextKey"];
                mobjStore["NextKey"] = lngKey + 1;
                objStored = new JObject { ["_strCustomerId"] = CustomerId };
                objCopy["lngWPK" + vstrEntity] = lngKey;
                Records(vstrEntity).Add(objStored);
            }
            else
            {
                objCopy["lngWPK" + vstrEntity] = Key(objStored, vstrEntity);
            }
            objStored.Merge(objCopy);
            objStored["_enmState"] = intSTATE_IN_STEP;
            if (intLocalID > 0) objStored["_lngLocalID"] = intLocalID;

            int intOperation = (int?)vobjRecord["lngenmDatabaseOperation"] ?? intOPERATION_INSERT;
            if (intOperation == 3 || intOperation == 4) objStored["_blnArchived"] = true;
            return Result(intRESULT_SUCCESS, Key(objStored, vstrEntity), strId, null, intLocalID, vstrEntity + " saved.");
        }

        private static JObject Result(int vintStatus, long vlngKey, string vstrId, string vstrMessage, int vintLocalID = 0, string vstrNote = "")
        {
            return new JObject
            {
                ["enmStatus"] = vintStatus, ["intWPK"] = vlngKey, ["intLocalID"] = vintLocalID, ["strErrorId"] = vintStatus == intRESULT_SUCCESS ? "" : "Rejected",
                ["strMessage"] = vstrMessage ?? vstrNote, ["strURL"] = "", ["lngWPK"] = vlngKey, ["strId"] = vstrId,
                ["lsMessages"] = vstrMessage == null ? new JArray() : new JArray(vstrMessage)
            };
        }

        private JObject NewJob(int vintStatus, JToken vobjData)
        {
            long lngKey = (long)mobjStore["NextKey"];
            mobjStore["NextKey"] = lngKey + 1;
            JObject objJob = new JObject
            {
                ["lngWPKJob"] = lngKey, ["strJobId"] = Guid.NewGuid().ToString(), ["lngenmJobStatus"] = vintStatus,
                ["lngPercentageCompletion"] = 100, ["strData"] = vobjData == null ? "" : vobjData.ToString(Formatting.None),
                ["lngenmJobStage"] = 0, ["dtmCreated"] = DateTime.Now, ["_strCustomerId"] = CustomerId
            };
            ((JArray)mobjStore["Jobs"]).Add(objJob);
            return Public(objJob);
        }

        private static JObject Public(JObject vobjRecord)
        {
            return new JObject(vobjRecord.Properties().Where(p => !p.Name.StartsWith("_")).Select(p => new JProperty(p.Name, p.Value.DeepClone())));
        }

        #endregion

        #region API v2

        private Answer RouteApi2(Request vobjCall, string[] arrPath)
        {
            string strMethod = vobjCall.Method;
            string strId = arrPath.Length > 1 ? vobjCall.Path[vobjCall.Path.Length - arrPath.Length + 1] : "";
            string strRoute = arrPath[0] + (arrPath.Length > 2 ? "/" + string.Join("/", arrPath.Skip(2)) : "");

            if (strRoute == "jobs" && strMethod == "GET") return GetJob(strId);

            if (strMethod == "GET")
            {
                if (strRoute == "companies/newrecordsandupdates") return NewRecordsAndUpdates(strId);
                return Error(404, "Not found");
            }

            JToken objBody = string.IsNullOrEmpty(vobjCall.Body) ? JValue.CreateNull() : JToken.Parse(vobjCall.Body);
            if (strRoute.StartsWith("customers") && strId != CustomerId) return Error(403, "The customer is not this account's.");

            switch (strRoute)
            {
                case "customers/companies": return Chargeable(() => UploadCustomer((JObject)objBody));
                case "customers/acceptedandrejectedrecords": return Json(ProcessStates((JObject)objBody));
                case "customers/deletedrecords": return Json(DeleteRecords((JObject)objBody));
                case "companies/employees/payslips": return Chargeable(() => CompanyOr404(strId, c => Json(UploadPayments(c, (JObject)objBody))));
                case "employees/payslips": return Chargeable(() => EmployeeOr404(strId, e => Json(Data(UploadPayments(CompanyOf(e), (JObject)objBody)))));
                case "companies/payslips/recall": return CompanyOr404(strId, c => Json(NewJob(intJOB_COMPLETE, Recall("Pay", c, null, vobjCall.Query))));
                case "employees/payslips/recall": return EmployeeOr404(strId, e => Json(Recall("Pay", null, e, vobjCall.Query) + " payslip(s) recalled."));
                case "companies/employees/p45s": return Chargeable(() => CompanyOr404(strId, c => Json(NewJob(intJOB_COMPLETE, UploadForms("P45", c, (JObject)objBody)))));
                case "employees/p45s": return Chargeable(() => EmployeeOr404(strId, e => Json(Outcome(UploadForms("P45", CompanyOf(e), (JObject)objBody)))));
                case "companies/p45s/recall": return CompanyOr404(strId, c => Json(NewJob(intJOB_COMPLETE, Recall("P45", c, null, vobjCall.Query))));
                case "employees/p45s/recall": return EmployeeOr404(strId, e => Json(Recall("P45", null, e, vobjCall.Query) + " P45(s) recalled."));
                case "companies/employees/p60s": return Chargeable(() => CompanyOr404(strId, c => Json(NewJob(intJOB_COMPLETE, UploadForms("P60", c, (JObject)objBody)))));
                case "employees/p60": return Chargeable(() => EmployeeOr404(strId, e => Json(Outcome(UploadForms("P60", CompanyOf(e), (JObject)objBody)))));
                case "companies/p60s/recall": return CompanyOr404(strId, c => Json(NewJob(intJOB_COMPLETE, Recall("P60", c, null, vobjCall.Query))));
                case "employees/p60s/recall": return EmployeeOr404(strId, e => Json(Recall("P60", null, e, vobjCall.Query) + " P60(s) recalled."));
                case "reports": return Chargeable(() => UploadReport((JObject)objBody));
            }
            return Error(404, "Not found");
        }

        private Answer Chargeable(Func<Answer> vfnUpload)
        {
            if (!Charge()) return Json(new JArray("Insufficient QUnits to process this transaction."), 402, "FAILED");
            Answer objAnswer = vfnUpload();
            Save();
            return objAnswer;
        }

        private Answer CompanyOr404(string vstrCompanyId, Func<JObject, Answer> vfnAnswer)
        {
            JObject objCompany = FindById("Company", vstrCompanyId);
            return objCompany == null || (bool)(objCompany["_blnArchived"] ?? false) ? Error(404, "Company " + vstrCompanyId + " not found.") : vfnAnswer(objCompany);
        }

        private Answer EmployeeOr404(string vstrEmployeeId, Func<JObject, Answer> vfnAnswer)
        {
            JObject objEmployee = FindById("Employee", vstrEmployeeId);
            return objEmployee == null || (bool)(objEmployee["_blnArchived"] ?? false) ? Error(404, "Employee " + vstrEmployeeId + " not found.") : vfnAnswer(objEmployee);
        }

        private JObject CompanyOf(JObject vobjEmployee)
        {
            return FindById("Company", ((long?)vobjEmployee["lngWFKCompany"] ?? 0).ToString());
        }

        private Answer GetJob(string vstrJobId)
        {
            JObject objJob = mobjStore["Jobs"].Children<JObject>().FirstOrDefault(j => (string)j["strJobId"] == vstrJobId && (string)j["_strCustomerId"] == CustomerId);
            return objJob == null ? Error(404, "Job " + vstrJobId + " not found.") : Json(Public(objJob));
        }

        /// <summary>customers/{id}/companies: the customer payload; its results are the job's data.</summary>
        private Answer UploadCustomer(JObject vobjCustomer)
        {
            JArray arrBeneficiaries = new JArray();
            foreach (JObject objBeneficiary in (vobjCustomer["Beneficiaries"] as JArray ?? new JArray()).Children<JObject>())
                arrBeneficiaries.Add(Keep("Beneficiary", objBeneficiary));

            JArray arrCompanies = new JArray();
            foreach (JObject objCompany in (vobjCustomer["Companies"] as JArray ?? new JArray()).Children<JObject>())
            {
                JObject objCompanyResult = Keep("Company", objCompany);
                JObject objResults = new JObject { ["CompanyResult"] = objCompanyResult };
                arrCompanies.Add(objResults);
                if ((int)objCompanyResult["enmStatus"] != intRESULT_SUCCESS) continue;

                Dictionary<string, long> dicCompany = new Dictionary<string, long> { ["lngWFKCompany"] = (long)objCompanyResult["lngWPK"] };
                if (objCompany["CompanySetting"] is JObject objSetting)
                {
                    // A company setting has no Id of its own: the company's one setting keeps its first.
                    JObject objOld = Live("CompanySetting").FirstOrDefault(r => (long?)r["lngWFKCompany"] == dicCompany["lngWFKCompany"]);
                    objSetting["strId"] = objOld == null ? Guid.NewGuid().ToString() : (string)objOld["strId"];
                    Keep("CompanySetting", objSetting, dicCompany);
                }
                for (int i = 0; i < marrCompanyLists.GetLength(0); i++)
                    objResults[marrCompanyLists[i, 1] + "Results"] = new JArray((objCompany[marrCompanyLists[i, 0]] as JArray ?? new JArray()).Children<JObject>().Select(r => Keep(marrCompanyLists[i, 1], r, dicCompany)));

                JArray arrEmployees = new JArray();
                foreach (JObject objEmployee in (objCompany["Employees"] as JArray ?? new JArray()).Children<JObject>())
                {
                    JObject objEmployeeResult = Keep("Employee", objEmployee, dicCompany);
                    Dictionary<string, long> dicEmployee = new Dictionary<string, long> { ["lngWFKEmployee"] = (long)objEmployeeResult["lngWPK"] };
                    arrEmployees.Add(new JObject
                    {
                        ["EmployeeResult"] = objEmployeeResult,
                        ["EmployeePensionFundResults"] = (int)objEmployeeResult["enmStatus"] != intRESULT_SUCCESS ? new JArray() :
                            new JArray((objEmployee["EmployeePensionFunds"] as JArray ?? new JArray()).Children<JObject>().Select(r => Keep("EmployeePensionFund", r, dicEmployee)))
                    });
                }
                objResults["EmployeeResults"] = arrEmployees;
            }
            return Json(NewJob(intJOB_COMPLETE, new JObject { ["BeneficiaryResults"] = arrBeneficiaries, ["CompanyResults"] = arrCompanies }));
        }

        /// <summary>
        /// companies/{id}/newrecordsandupdates: the company with the records and field changes made
        /// on the portal that the payroll has not taken yet.
        /// </summary>
        private Answer NewRecordsAndUpdates(string vstrCompanyId)
        {
            return CompanyOr404(vstrCompanyId, objStored =>
            {
                long lngCompany = Key(objStored, "Company");
                Func<JObject, JObject> fnNew = r => { JObject o = Public(r); o["lngenmDatabaseOperation"] = intOPERATION_INSERT; return o; };
                Func<string, string, long, IEnumerable<JObject>> fnChildren = (strEntity, strParent, lngParent) =>
                    Live(strEntity).Where(r => ((long?)r[strParent] ?? 0) == lngParent && ((int?)r["_enmState"] ?? intSTATE_IN_STEP) == intSTATE_NEW);

                JObject objCompany = Public(objStored);
                objCompany["lngenmDatabaseOperation"] = ((int?)objStored["_enmState"] ?? intSTATE_IN_STEP) == intSTATE_NEW ? intOPERATION_INSERT : intOPERATION_UPDATE;
                JObject objSetting = fnChildren("CompanySetting", "lngWFKCompany", lngCompany).FirstOrDefault();
                objCompany["CompanySetting"] = objSetting == null ? null : fnNew(objSetting);
                for (int i = 0; i < marrCompanyLists.GetLength(0); i++)
                    objCompany[marrCompanyLists[i, 0]] = new JArray(fnChildren(marrCompanyLists[i, 1], "lngWFKCompany", lngCompany).Select(fnNew));
                objCompany["Employees"] = new JArray(fnChildren("Employee", "lngWFKCompany", lngCompany).Select(e =>
                {
                    JObject o = fnNew(e);
                    o["EmployeePensionFunds"] = new JArray(Live("EmployeePensionFund").Where(p => (long?)p["lngWFKEmployee"] == Key(e, "Employee")).Select(fnNew));
                    return o;
                }));
                objCompany["TempUpdates"] = new JArray(Live("TempUpdate").Where(t => (long?)t["lngWFKCompany"] == lngCompany && ((int?)t["lngenmProcessState"] ?? 0) == 0).Select(Public));
                return Json(new JObject { ["Id"] = CustomerId, ["Companies"] = new JArray(objCompany) });
            });
        }

        /// <summary>
        /// customers/{id}/acceptedandrejectedrecords: what the payroll did with the records and
        /// changes it took. A state for a record the portal does not hold fails the job.
        /// </summary>
        private JObject ProcessStates(JObject vobjStates)
        {
            List<JObject> lsErrors = new List<JObject>();
            Action<string, JToken> fnSet = (strEntity, objState) =>
            {
                if (!(objState is JObject)) return;
                JObject objRecord = FindById(strEntity, (string)objState["strId"] ?? (string)objState["Id"]);
                if (objRecord == null) { lsErrors.Add(new JObject { ["Code"] = "404", ["Message"] = strEntity + " " + ((string)objState["strId"] ?? (string)objState["Id"]) + " not found." }); return; }
                if (strEntity == "TempUpdate") objRecord["lngenmProcessState"] = (int)objState["enmProcessState"];
                else objRecord["_enmState"] = (int)objState["enmProcessState"];
            };
            Action<string, JToken> fnSetAll = (strEntity, arrStates) => { foreach (JToken objState in arrStates as JArray ?? new JArray()) fnSet(strEntity, objState); };

            foreach (JObject objCompany in (vobjStates["CompaniesProcessStates"] as JArray ?? new JArray()).Children<JObject>())
            {
                if ((string)objCompany["Id"] != null) fnSet("Company", objCompany);
                fnSet("CompanySetting", objCompany["CompanySettingProcessState"]);
                for (int i = 0; i < marrCompanyLists.GetLength(0); i++)
                    fnSetAll(marrCompanyLists[i, 1], objCompany[marrCompanyLists[i, 1] + "ProcessStates"]);
                foreach (JObject objEmployee in (objCompany["EmployeeProcessStates"] as JArray ?? new JArray()).Children<JObject>())
                {
                    fnSet("Employee", objEmployee);
                    fnSetAll("EmployeePensionFund", objEmployee["EmployeePensionFundProcessStates"]);
                }
                fnSetAll("TempUpdate", objCompany["TempUpdateProcessStates"]);
            }
            Save();
            return lsErrors.Count == 0 ? NewJob(intJOB_COMPLETE, null) : NewJob(intJOB_FAIL_VALIDATION, new JObject { ["Errors"] = new JArray(lsErrors) });
        }

        private JObject DeleteRecords(JObject vobjDeleted)
        {
            List<JObject> lsErrors = new List<JObject>();
            foreach (JObject objDeleted in (vobjDeleted["DeletedRecords"] as JArray ?? new JArray()).Children<JObject>())
            {
                JObject objRecord = FindById((string)objDeleted["strTableName"] ?? "", (string)objDeleted["strId"]);
                if (objRecord == null) lsErrors.Add(new JObject { ["Code"] = "404", ["Message"] = objDeleted["strTableName"] + " " + objDeleted["strId"] + " not found." });
                else objRecord["_blnArchived"] = true;
            }
            Save();
            return lsErrors.Count == 0 ? NewJob(intJOB_COMPLETE, null) : NewJob(intJOB_FAIL_VALIDATION, new JObject { ["Errors"] = new JArray(lsErrors) });
        }

        /// <summary>
        /// The payslips of one company (CustomerPaymentsDto). A payslip of an employee the portal
        /// does not hold for the company is refused; a back-processed pay replaces the pay with its
        /// web key.
        /// </summary>
        private JObject UploadPayments(JObject vobjCompany, JObject vobjPayments)
        {
            long lngCompany = Key(vobjCompany, "Company");
            JArray arrCompanies = new JArray();
            foreach (JObject objCompanyPayments in (vobjPayments["CompanyPayments"] as JArray ?? new JArray()).Children<JObject>())
            {
                JArray arrBackProcessed = new JArray();
                foreach (JObject objBackProcessed in (objCompanyPayments["BackProcessedPays"] as JArray ?? new JArray()).Children<JObject>())
                {
                    JObject objPay = Live("Pay").FirstOrDefault(p => Key(p, "Pay") == ((long?)objBackProcessed["lngWPKPay"] ?? 0));
                    if (objPay != null) objPay["_blnArchived"] = true;
                    arrBackProcessed.Add(Result(objPay == null ? intRESULT_FAILED : intRESULT_SUCCESS, (long?)objBackProcessed["lngWPKPay"] ?? 0, (string)objBackProcessed["strId"], objPay == null ? "Pay not found." : null));
                }

                JArray arrPays = new JArray();
                foreach (JObject objPay in (objCompanyPayments["Payments"] as JArray ?? new JArray()).Children<JObject>())
                {
                    long lngEmployee = (long?)objPay["lngWFKEmployee"] ?? 0;
                    if (!Live("Employee").Any(e => Key(e, "Employee") == lngEmployee && (long?)e["lngWFKCompany"] == lngCompany))
                    {
                        arrPays.Add(Result(intRESULT_FAILED, 0, (string)objPay["strId"], "Employee " + lngEmployee + " is not on the portal for this company."));
                        continue;
                    }
                    JObject objResult = Keep("Pay", objPay, new Dictionary<string, long> { ["lngWFKCompany"] = lngCompany });
                    JObject objStored = FindById("Pay", (string)objPay["strId"]);
                    if (objStored != null) foreach (JProperty objList in objPay.Properties().Where(p => p.Value is JArray)) objStored[objList.Name] = objList.Value.DeepClone();
                    arrPays.Add(objResult);
                }
                arrCompanies.Add(new JObject { ["SavePayResults"] = arrPays, ["BackprocessedPayResults"] = arrBackProcessed });
            }
            return NewJob(intJOB_COMPLETE, new JObject { ["CompanyResults"] = arrCompanies });
        }

        private static JToken Data(JObject vobjJob)
        {
            return JToken.Parse((string)vobjJob["strData"]);
        }

        /// <summary>P45s or P60s of one company (CustomerP45sDto/CustomerP60sDto); answers the results.</summary>
        private JArray UploadForms(string vstrEntity, JObject vobjCompany, JObject vobjForms)
        {
            long lngCompany = Key(vobjCompany, "Company");
            JArray arrResults = new JArray();
            foreach (JObject objCompanyForms in (vobjForms["Company" + vstrEntity + "s"] as JArray ?? new JArray()).Children<JObject>())
                foreach (JObject objForm in (objCompanyForms[vstrEntity + "s"] as JArray ?? new JArray()).Children<JObject>())
                {
                    long lngEmployee = (long?)objForm["lngWFKEmployee"] ?? 0;
                    arrResults.Add(Live("Employee").Any(e => Key(e, "Employee") == lngEmployee && (long?)e["lngWFKCompany"] == lngCompany)
                        ? Keep(vstrEntity, objForm, new Dictionary<string, long> { ["lngWFKCompany"] = lngCompany })
                        : Result(intRESULT_FAILED, 0, (string)objForm["strId"], "Employee " + lngEmployee + " is not on the portal for this company."));
                }
            return arrResults;
        }

        /// <summary>An employee's own P45 or P60 upload is answered in words: its results' messages.</summary>
        private static string Outcome(JArray varrResults)
        {
            return string.Join(" ", varrResults.Select(r => (string)r["strMessage"]));
        }

        /// <summary>
        /// Takes back the payslips, P45s or P60s of a company or an employee that match the query's
        /// payFrequency, taxPeriod and taxYear (those given); answers how many.
        /// </summary>
        private int Recall(string vstrEntity, JObject vobjCompany, JObject vobjEmployee, NameValueCollection vnvcQuery)
        {
            Func<string, string, JObject, bool> fnMatches = (strQuery, strField, objRecord) =>
                vnvcQuery[strQuery] == null || ((string)objRecord[strField] ?? "") == vnvcQuery[strQuery];
            List<JObject> lsRecalled = Live(vstrEntity).Where(r =>
                (vobjCompany == null || (long?)r["lngWFKCompany"] == Key(vobjCompany, "Company")) &&
                (vobjEmployee == null || (long?)r["lngWFKEmployee"] == Key(vobjEmployee, "Employee")) &&
                fnMatches("payFrequency", "lngenmPayFrequency", r) && fnMatches("taxPeriod", "lngTaxWM", r) && fnMatches("taxYear", "lngTaxYear", r)).ToList();
            foreach (JObject objRecord in lsRecalled) objRecord["_blnArchived"] = true;
            Save();
            return lsRecalled.Count;
        }

        private Answer UploadReport(JObject vobjReport)
        {
            JObject objResult = KeepReport(vobjReport);
            return (int)objResult["enmStatus"] == intRESULT_SUCCESS ? Json("reports/" + objResult["intWPK"]) : Json(new JArray(objResult["strMessage"]), 400, "FAILED");
        }

        private JObject KeepReport(JObject vobjReport)
        {
            if (string.IsNullOrEmpty((string)vobjReport["strFileName"])) return Result(intRESULT_FAILED, 0, null, "The report has no file name.");
            long lngKey = (long)mobjStore["NextKey"];
            mobjStore["NextKey"] = lngKey + 1;
            Records("Report").Add(new JObject(vobjReport.Properties()) { ["lngWPKReport"] = lngKey, ["_strCustomerId"] = CustomerId });
            return Result(intRESULT_SUCCESS, lngKey, null, null, 0, "Report saved.");
        }

        #endregion

        #region API v0.2

        private Answer RouteApi(Request vobjCall, string[] arrPath)
        {
            string strRoute = string.Join("/", arrPath);
            string strMethod = vobjCall.Method;
            long lngKey;
            long lngPathKey = arrPath.Length > 1 && long.TryParse(arrPath[1], out lngKey) ? lngKey : (arrPath.Length > 2 && long.TryParse(arrPath[2], out lngKey) ? lngKey : 0);

            if (arrPath[0] == "jobs" && arrPath.Length == 2 && strMethod == "GET") return GetJob(vobjCall.Path[vobjCall.Path.Length - 1]);
            if (arrPath[0] == "tempupdate") return TempUpdates(vobjCall, arrPath);

            if (strMethod == "GET")
            {
                string strCompany = vobjCall.Query["WFK"];
                switch (strRoute)
                {
                    case "company/getcomplete":
                        return Json(new JArray(Live("Company").Where(c => State(c) == intSTATE_NEW).Select(c => CompanyComplete(c))));
                    case "employee/getcomplete":
                    case "employee/getcompletebywfkcompany":
                        return Json(new JArray(Live("Employee").Where(e => State(e) == intSTATE_NEW && InStepParent(e, "Company", strCompany))
                            .Select(EmployeeComplete)));
                    case "company/getallnewchildentities":
                        JObject objChildren = new JObject { ["CompanySettings"] = NewChildren("CompanySetting", "Company", strCompany) };
                        for (int i = 0; i < marrCompanyLists.GetLength(0); i++) objChildren[marrCompanyLists[i, 0]] = NewChildren(marrCompanyLists[i, 1], "Company", strCompany);
                        objChildren["EmployeePensionFunds"] = NewChildren("EmployeePensionFund", "Employee", null);
                        return Json(objChildren);
                }
                return Error(404, "Not found");
            }

            JToken objBody = string.IsNullOrEmpty(vobjCall.Body) ? JValue.CreateNull() : JToken.Parse(vobjCall.Body);
            switch (strRoute)
            {
                case "dblevel/createdbentities": case "dblevel/updatedbentities":
                case "company/createcomplete": case "company/updatecomplete":
                case "employee/createcomplete": case "employee/updatecomplete":
                    return Chargeable(() => Mirrored(objBody, null));
                case "updatekeysandsyncstate": return SetSyncStates((JArray)objBody);
                case "employee/setemployeetoleaver": return Results(objBody, o => Change("Employee", (long?)o["lngWPKEmployee"] ?? 0, r => r["dtmLeaveDate"] = o["dtmLeaveDate"], "Employee left."));
                case "pay/backprocesspay": return Results(objBody, o => Change("Pay", (long)o, r => r["_blnArchived"] = true, "Pay back processed."));
                case "generic/deleterecords":
                    return Results(objBody, o => Change(((string)o["strTableName"] ?? "").Replace("tbl", ""), (long?)o["intWPK"] ?? 0, r => r["_blnArchived"] = true, ((string)o["strTableName"] ?? "").Replace("tbl", "") + " deleted."));
                case "report": case "documents":
                    return Chargeable(() => Results(objBody, o => KeepReport((JObject)o)));
                case "p45/releasep45":
                    return Chargeable(() => Results(objBody, o => Change("Employee", (long)o, r => Keep("P45", new JObject { ["lngPKP45"] = (int)(long)o, ["lngWFKEmployee"] = o, ["lngTaxYear"] = vobjCall.Query["intTaxYear"] }), "P45 released.")));
            }
            if (arrPath.Length == 2 && (arrPath[1] == "create" || arrPath[1] == "update"))
                return Chargeable(() => Results(objBody, o => Keep(vobjCall.Path[vobjCall.Path.Length - 2], (JObject)o)));
            if (arrPath[0] == "paymentscomplete" && strRoute.StartsWith("paymentscomplete/company/"))
                return Chargeable(() => Mirrored(objBody, new Dictionary<string, long> { ["lngWFKCompany"] = lngPathKey }));
            if (arrPath.Length == 3 && strRoute == "companies/" + arrPath[1] + "/payments")
                return Chargeable(() => Json(NewJob(intJOB_COMPLETE, Mirror(objBody, new Dictionary<string, long> { ["lngWFKCompany"] = lngPathKey }, new List<JObject>()))));
            if (arrPath.Length == 4 && strRoute == "companies/" + arrPath[1] + "/p60s/release")
                return Chargeable(() => Json(NewJob(intJOB_COMPLETE, ResultResponse(objBody, o => Change("Employee", (long)o, r => Keep("P60", new JObject { ["lngPKP60"] = (int)(long)o, ["lngWFKEmployee"] = o, ["lngWFKCompany"] = lngPathKey, ["lngTaxYear"] = vobjCall.Query["intTaxYear"] }), "P60 released.")))));
            if (strRoute.EndsWith("/payslips/recall") && (arrPath[0] == "companies" || arrPath[0] == "employees"))
            {
                JObject objOwner = FindById(arrPath[0] == "companies" ? "Company" : "Employee", lngPathKey.ToString());
                if (objOwner == null) return Error(404, "Not found");
                return Json(Recall("Pay", arrPath[0] == "companies" ? objOwner : null, arrPath[0] == "employees" ? objOwner : null, vobjCall.Query));
            }
            return Error(404, "Not found");
        }

        private static int State(JObject vobjRecord)
        {
            return (int?)vobjRecord["_enmState"] ?? intSTATE_IN_STEP;
        }

        /// <summary>Whether the record's parent is held and in step (and, when given, has that web key).</summary>
        private bool InStepParent(JObject vobjRecord, string vstrParent, string vstrParentKey)
        {
            long lngParent = (long?)vobjRecord["lngWFK" + vstrParent] ?? 0;
            return (vstrParentKey == null || lngParent.ToString() == vstrParentKey) && Live(vstrParent).Any(p => Key(p, vstrParent) == lngParent && State(p) != intSTATE_NEW);
        }

        private JArray NewChildren(string vstrEntity, string vstrParent, string vstrParentKey)
        {
            return new JArray(Live(vstrEntity).Where(r => State(r) == intSTATE_NEW && InStepParent(r, vstrParent, vstrParentKey)).Select(Public));
        }

        private JObject EmployeeComplete(JObject vobjEmployee)
        {
            return new JObject
            {
                ["Employee"] = Public(vobjEmployee),
                ["EmployeePensionFunds"] = new JArray(Live("EmployeePensionFund").Where(p => (long?)p["lngWFKEmployee"] == Key(vobjEmployee, "Employee")).Select(Public))
            };
        }

        /// <summary>A company made on the portal with everything it holds.</summary>
        private JObject CompanyComplete(JObject vobjCompany)
        {
            long lngCompany = Key(vobjCompany, "Company");
            JObject objSetting = Live("CompanySetting").FirstOrDefault(r => (long?)r["lngWFKCompany"] == lngCompany);
            JObject objComplete = new JObject { ["Company"] = Public(vobjCompany), ["CompanySetting"] = objSetting == null ? null : Public(objSetting) };
            for (int i = 0; i < marrCompanyLists.GetLength(0); i++)
                objComplete[marrCompanyLists[i, 0]] = new JArray(Live(marrCompanyLists[i, 1]).Where(r => (long?)r["lngWFKCompany"] == lngCompany).Select(Public));
            objComplete["Employees"] = new JArray(Live("Employee").Where(e => (long?)e["lngWFKCompany"] == lngCompany).Select(EmployeeComplete));
            return objComplete;
        }

        /// <summary>
        /// The answer to an upload of the API v0.2: the payload's shape with each record replaced by
        /// its result. A record is an object with a lngWPK member; in an object holding several,
        /// the first record is the parent of the rest and its web key their lngWFK.
        /// </summary>
        private Answer Mirrored(JToken vobjBody, Dictionary<string, long> vdicParents)
        {
            List<JObject> lsResults = new List<JObject>();
            JToken objAnswer = Mirror(vobjBody, vdicParents, lsResults);
            return Json(objAnswer, 200, ApiStatus(lsResults));
        }

        private JToken Mirror(JToken vobjToken, Dictionary<string, long> vdicParents, List<JObject> rlsResults)
        {
            if (vobjToken is JArray) return new JArray(((JArray)vobjToken).Select(t => Mirror(t, vdicParents, rlsResults)));
            JObject objObject = vobjToken as JObject;
            if (objObject == null) return JValue.CreateNull();

            string strEntity = objObject.Properties().Where(p => p.Name.StartsWith("lngWPK")).Select(p => p.Name.Substring(6)).FirstOrDefault();
            if (strEntity != null)
            {
                JObject objResult = Keep(strEntity, objObject, vdicParents);
                rlsResults.Add(objResult);
                return objResult;
            }

            Dictionary<string, long> dicParents = new Dictionary<string, long>(vdicParents ?? new Dictionary<string, long>());
            JObject objMirror = new JObject();
            bool blnParentKept = false;
            foreach (JProperty objProperty in objObject.Properties())
            {
                objMirror[objProperty.Name] = Mirror(objProperty.Value, dicParents, rlsResults);
                if (!blnParentKept && objMirror[objProperty.Name] is JObject objResult && objResult["lngWPK"] != null)
                {
                    dicParents["lngWFK" + objProperty.Name] = (long)objResult["lngWPK"];
                    blnParentKept = true;
                }
            }
            return objMirror;
        }

        private static string ApiStatus(List<JObject> vlsResults)
        {
            int intFailed = vlsResults.Count(r => (int)r["enmStatus"] != intRESULT_SUCCESS);
            return intFailed == 0 ? "SUCCESS" : intFailed == vlsResults.Count ? "FAILED" : "PARTIAL";
        }

        /// <summary>A clsResultResponse of one result per item of the list, with its status.</summary>
        private Answer Results(JToken vobjList, Func<JToken, JObject> vfnResult)
        {
            JObject objResponse = ResultResponse(vobjList, vfnResult);
            return Json(objResponse, 200, ApiStatus(objResponse["lsResult"].Children<JObject>().ToList()));
        }

        private JObject ResultResponse(JToken vobjList, Func<JToken, JObject> vfnResult)
        {
            JArray arrResults = new JArray((vobjList as JArray ?? new JArray()).Select(vfnResult));
            Save();
            return new JObject { ["lsResult"] = arrResults };
        }

        private JObject Change(string vstrEntity, long vlngKey, Action<JObject> vfnChange, string vstrDone)
        {
            JObject objRecord = Live(vstrEntity).FirstOrDefault(r => Key(r, vstrEntity) == vlngKey);
            if (objRecord == null) return Result(intRESULT_FAILED, vlngKey, null, vstrEntity + " " + vlngKey + " not found.");
            vfnChange(objRecord);
            return Result(intRESULT_SUCCESS, vlngKey, (string)objRecord["strId"], null, (int?)objRecord["_lngLocalID"] ?? 0, vstrDone);
        }

        /// <summary>
        /// UpdateKeysAndSyncState: the local keys and what the payroll did with the records it took
        /// (rejected, downloaded, or in step).
        /// </summary>
        private Answer SetSyncStates(JArray varrStates)
        {
            List<JObject> lsResults = new List<JObject>();
            foreach (JObject objState in varrStates.Children<JObject>())
            {
                int intRowState = (int?)objState["lngenmRowState"] ?? 0;
                lsResults.Add(Change((string)objState["strEntity"] ?? "", (long?)objState["lngWebPrimaryKey"] ?? 0, r =>
                {
                    r["_enmState"] = intRowState == 4 ? intSTATE_REJECTED : intRowState == 3 ? intSTATE_TAKEN : intSTATE_IN_STEP;
                    if (((int?)objState["lngLocalPrimaryKey"] ?? 0) > 0) r["_lngLocalID"] = objState["lngLocalPrimaryKey"];
                }, "Sync state saved."));
            }
            Save();
            return Json(new JObject { ["lsResult"] = new JArray(lsResults) }, 200, ApiStatus(lsResults));
        }

        private Answer TempUpdates(Request vobjCall, string[] arrPath)
        {
            if (vobjCall.Method == "GET" && arrPath.Length >= 2 && arrPath[1].StartsWith("gettempupdatesbyenmprocessstate"))
            {
                int intState = arrPath.Length > 2 ? int.Parse(arrPath[2]) : int.Parse(vobjCall.Query["intenmProcessState"] ?? "0");
                string strCompany = vobjCall.Query["intWPKCompany"];
                return Json(new JArray(Live("TempUpdate").Where(t => ((int?)t["lngenmProcessState"] ?? 0) == intState &&
                    (strCompany == null || ((long?)t["lngWFKCompany"] ?? 0).ToString() == strCompany)).Select(Public)));
            }
            if (vobjCall.Method != "GET" && arrPath.Length == 2)
            {
                JArray arrStates = JArray.Parse(vobjCall.Body);
                foreach (JObject objState in arrStates.Children<JObject>())
                {
                    JObject objUpdate = FindById("TempUpdate", ((long?)objState["lngWPKTempUpdate"] ?? (long?)objState["lngWFKTempUpdate"] ?? 0).ToString());
                    if (objUpdate == null) return Json(new JObject { ["lsResult"] = new JArray(Result(intRESULT_FAILED, 0, null, "Temp update not found.")) }, 200, "FAILED");
                    objUpdate["lngenmProcessState"] = arrPath[1] == "put" ? (int)objState["lngenmProcessState"] : (int)objState["lngenmPortalProcessState"];
                    if (arrPath[1] == "put") objUpdate["dtmDownloaded"] = objState["dtmDownloaded"];
                }
                Save();
                return Json(new JObject { ["lsResult"] = new JArray() });
            }
            return Error(404, "Not found");
        }

        #endregion

        private static Answer Json(object vobjBody, int vintStatus = 200, string vstrApiStatus = "SUCCESS")
        {
            Answer objAnswer = new Answer { Status = vintStatus, Body = vobjBody is JToken ? ((JToken)vobjBody).ToString(Formatting.None) : JsonConvert.SerializeObject(vobjBody) };
            objAnswer.Headers["X-API-STATUS"] = vstrApiStatus;
            return objAnswer;
        }

        private static Answer Error(int vintStatus, string vstrMessage)
        {
            return Json(new JArray(vstrMessage), vintStatus, "FAILED");
        }

        public static void Main(string[] args)
        {
            string strDataFile = args.Length > 0 ? args[0] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "portal.json");
            using (PortalService objService = new PortalService(strDataFile))
            {
                objService.Start();
                Console.WriteLine("Portal stand-in listening on localhost ports " + intOAUTH_PORT + ", " + intAUTH_PORT + ", " + intAPI_PORT + ", " + intAPI2_PORT + " (" + strDataFile + ")");
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
