// Stand-in for PensionSync, the outside web service through which the payroll sends pension
// providers (Legal & General, People's Pension, Smart Pension, NOW:Pensions, Aviva...) their
// members and contributions: a small local HTTP service, plain text in and out. A practice
// registers as an intermediary (POST intermediaries, its name; answers the intermediary's id),
// puts a company's scheme with a provider in its scope (POST intermediaries/{id}/scopes?destination=N,
// the employer's name and scheme reference on two lines), and submits a pay period's file to a
// provider (POST intermediaries/{id}/jobs?destination=N&type=T, CSV whose fourth column is the
// scheme reference; answers the job's address). A job is processed once the processing time has
// passed: GET jobs/{n} answers its status, percentage and stage, and an error message, one a line.
// A file whose schemes are not all in the intermediary's scope for that provider, or that has no
// members, fails. Its texts are its own.
// Start: mono PensionSyncService.exe [prefix] [processing seconds]   (defaults http://localhost:8095/pensionsync/, 0)
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;

namespace PensionSyncService
{
    public class PensionSyncService : IDisposable
    {
        private class Job
        {
            public DateTime Release;
            public string Status, Error;
            public int Members;
        }

        private readonly HttpListener mobjListener = new HttpListener();
        /// <summary>Each intermediary's scope: the destination and scheme reference of each scheme put in it.</summary>
        private readonly Dictionary<string, HashSet<string>> mdicScopes = new Dictionary<string, HashSet<string>>();
        private readonly List<Job> mlsJobs = new List<Job>();
        private readonly int mintProcessingSeconds;

        public string Prefix { get; }

        public PensionSyncService(string vstrPrefix, int vintProcessingSeconds)
        {
            Prefix = vstrPrefix;
            mintProcessingSeconds = vintProcessingSeconds;
            mobjListener.Prefixes.Add(vstrPrefix);
        }

        public void Start()
        {
            mobjListener.Start();
            new Thread(Listen) { IsBackground = true }.Start();
        }

        public void Dispose()
        {
            mobjListener.Close();
        }

        private void Listen()
        {
            while (true)
            {
                HttpListenerContext objContext;
                try { objContext = mobjListener.GetContext(); }
                catch (Exception ex) when (ex is HttpListenerException || ex is ObjectDisposedException || ex is InvalidOperationException) { return; }

                string strBody;
                using (StreamReader objReader = new StreamReader(objContext.Request.InputStream, Encoding.UTF8))
                {
                    strBody = objReader.ReadToEnd();
                }
                int intStatus;
                string strAnswer;
                lock (mlsJobs)
                {
                    strAnswer = Answer(objContext.Request, strBody, out intStatus);
                }
                byte[] bytAnswer = Encoding.UTF8.GetBytes(strAnswer);
                objContext.Response.StatusCode = intStatus;
                objContext.Response.ContentType = "text/plain; charset=utf-8";
                objContext.Response.OutputStream.Write(bytAnswer, 0, bytAnswer.Length);
                objContext.Response.Close();
            }
        }

        private string Answer(HttpListenerRequest vobjRequest, string vstrBody, out int rintStatus)
        {
            string[] astrPath = vobjRequest.Url.AbsolutePath.Substring(new Uri(Prefix).AbsolutePath.Length).Split('/');
            string strDestination = vobjRequest.QueryString["destination"] ?? "";
            HashSet<string> colScope;
            rintStatus = 200;

            if (vobjRequest.HttpMethod == "GET" && astrPath.Length == 2 && astrPath[0] == "jobs")
            {
                if (!int.TryParse(astrPath[1], out int intJob) || intJob < 1 || intJob > mlsJobs.Count)
                    return Status(404, "There is no job at this address.", out rintStatus);
                Job objJob = mlsJobs[intJob - 1];
                if (DateTime.Now < objJob.Release)
                    return "Processing\n0\nQueued\n";
                return objJob.Status + "\n100\n" + (objJob.Error == "" ? objJob.Members + " member(s) processed" : "Rejected") + "\n" + objJob.Error + "\n";
            }
            if (vobjRequest.HttpMethod != "POST")
                return Status(405, "Requests other than a job's status are posted.", out rintStatus);

            if (astrPath.Length == 1 && astrPath[0] == "intermediaries")
            {
                if (vstrBody.Trim() == "")
                    return Status(400, "An intermediary needs a name.", out rintStatus);
                string strId = "INT" + (mdicScopes.Count + 1).ToString("000000");
                mdicScopes[strId] = new HashSet<string>();
                rintStatus = 201;
                return strId;
            }
            if (astrPath.Length != 3 || astrPath[0] != "intermediaries" || !mdicScopes.TryGetValue(astrPath[1], out colScope))
                return Status(404, "The intermediary is not known to PensionSync.", out rintStatus);

            string[] astrLines = vstrBody.Replace("\r", "").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
            switch (astrPath[2])
            {
                case "scopes":
                    if (astrLines.Length < 2 || astrLines[1].Trim() == "")
                        return Status(400, "A scheme needs the employer's name and the scheme reference.", out rintStatus);
                    colScope.Add(strDestination + "/" + astrLines[1].Trim());
                    rintStatus = 201;
                    return "Scheme " + astrLines[1].Trim() + " of " + astrLines[0].Trim() + " is in scope.";
                case "jobs":
                    Job objJob = new Job { Release = DateTime.Now.AddSeconds(mintProcessingSeconds), Status = "Completed", Error = "", Members = astrLines.Length - 1 };
                    string strOutOfScope = astrLines.Skip(1).Select(l => l.Split(',')).Select(a => a.Length > 3 ? a[3] : "")
                        .FirstOrDefault(s => !colScope.Contains(strDestination + "/" + s));
                    if (objJob.Members < 1)
                        objJob.Error = "The file holds no members.";
                    else if (strOutOfScope != null)
                        objJob.Error = "Scheme " + strOutOfScope + " is not in the intermediary's scope for this provider.";
                    if (objJob.Error != "")
                        objJob.Status = "Failed";
                    mlsJobs.Add(objJob);
                    rintStatus = 202;
                    return "jobs/" + mlsJobs.Count;
            }
            return Status(404, "There is nothing at this address.", out rintStatus);
        }

        private static string Status(int vintStatus, string vstrMessage, out int rintStatus)
        {
            rintStatus = vintStatus;
            return vstrMessage;
        }

        public static void Main(string[] args)
        {
            using (PensionSyncService objService = new PensionSyncService(args.Length > 0 ? args[0] : "http://localhost:8095/pensionsync/", args.Length > 1 ? int.Parse(args[1]) : 0))
            {
                objService.Start();
                Console.WriteLine("PensionSync stand-in at " + objService.Prefix);
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
