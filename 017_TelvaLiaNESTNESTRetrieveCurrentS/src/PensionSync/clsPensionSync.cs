using System;
using System.Net;
using GalneRen.Pensions.Enums;

namespace TelvaLia.PensionSync
{
    /// <summary>
    /// The practice's PensionSync registration, on which the PensionSync menus depend, and the
    /// PensionSync service's calls (at Properties.Settings.PensionSyncServiceURL): registering the
    /// practice as an intermediary, putting a company's scheme in its scope, submitting a period's
    /// file to a provider and reading the job's status. A refused call raises a WebException.
    /// </summary>
    public class clsPensionSync
    {
        /// <summary>True when the PensionSync intermediary record is found; its identifier comes back through the ref string.</summary>
        public bool GetIntermediaryId(ref string rstrIntermediaryId)
        {
            return new VALRAVAN.clsAccount().GetPensionSyncIntermediaryID(ref rstrIntermediaryId);
        }

        /// <summary>Registers the practice as an intermediary; PensionSync's identifier for it comes back.</summary>
        public string CreateIntermediary(string vstrName)
        {
            return Post("intermediaries", vstrName);
        }

        /// <summary>Puts the employer's scheme with the provider in the intermediary's scope; PensionSync's answer comes back.</summary>
        public string SubmitScope(string vstrIntermediaryId, PensionSyncDestination venmDestination, string vstrEmployerName, string vstrSchemeRef)
        {
            return Post("intermediaries/" + vstrIntermediaryId + "/scopes?destination=" + (int)venmDestination, vstrEmployerName + "\n" + vstrSchemeRef);
        }

        /// <summary>Submits a file to the provider; the address of the job that processes it comes back.</summary>
        public string SubmitFile(string vstrIntermediaryId, PensionSyncDestination venmDestination, PensionSyncSubmissionType venmSubmissionType, string vstrFile)
        {
            return new Uri(new Uri(Properties.Settings.Default.PensionSyncServiceURL),
                Post("intermediaries/" + vstrIntermediaryId + "/jobs?destination=" + (int)venmDestination + "&type=" + (int)venmSubmissionType, vstrFile)).ToString();
        }

        /// <summary>The job's status, percentage complete, stage and error message.</summary>
        public string[] GetJob(string vstrJobURI)
        {
            using (WebClient objClient = new WebClient())
            {
                return (objClient.DownloadString(vstrJobURI) + "\n\n\n").Split('\n');
            }
        }

        private static string Post(string vstrAddress, string vstrBody)
        {
            using (WebClient objClient = new WebClient())
            {
                return objClient.UploadString(new Uri(new Uri(Properties.Settings.Default.PensionSyncServiceURL), vstrAddress), vstrBody);
            }
        }
    }
}
