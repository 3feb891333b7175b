using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Serialization;
using GalneRen.Generic.Constants;
using GalneRen.Pensions.Enums;
using IXVENOR.Datasets.Standard;
using TelvaLia.Constants;
using VALRAVAN;

namespace TelvaLia.NEST
{
    /// <summary>
    /// What every NEST operation shares. The request is posted to the operation's address with the
    /// encoded login; NEST acknowledges it and releases the results at the results address once it
    /// has processed it. The outcome stays on the object for the record of the transaction.
    /// </summary>
    public class clsNestOperation
    {
        public const string strNAMESPACE = "http://www.ws.nestpensions.org.uk/ns/WebServices";

        public int HttpStatusCode { get; private set; }

        public NESTAcknowledgement Acknowledgement { get; private set; }

        public NESTError Error { get; private set; }

        public NESTSubmissionStatus Status { get; protected set; }

        /// <summary>
        /// Posts the request and, when asked to wait, fetches its results until NEST has processed
        /// it or the wait set in NESTResponseWaitSeconds is over. A request still unprocessed then
        /// is left pending: a message with strPENDING_RESPONSE says so, and true is returned. An
        /// error answer or a failed connection adds an error message and returns false.
        /// </summary>
        protected bool Send<TResponse>(string vstrOperation, object vobjRequest, string vstrUsernamePassword, bool vblnWaitForResponse,
            List<clsBLLMessage> rlsBLLMessage, out TResponse robjResponse) where TResponse : class
        {
            Uri uriService = new Uri(Properties.Settings.Default.NESTServiceURL);
            StringWriter objRequest = new StringWriter();
            string strAnswer;

            robjResponse = null;
            try
            {
                new XmlSerializer(vobjRequest.GetType()).Serialize(objRequest, vobjRequest);
                strAnswer = Exchange("POST", new Uri(uriService, vstrOperation), objRequest.ToString(), vstrUsernamePassword);

                if (HttpStatusCode == 202)
                {
                    Acknowledgement = Read<NESTAcknowledgement>(strAnswer);
                    DateTime dtmWaitUntil = DateTime.Now.AddSeconds(Properties.Settings.Default.NESTResponseWaitSeconds);

                    while (vblnWaitForResponse && HttpStatusCode == 202)
                    {
                        strAnswer = Exchange("GET", new Uri(uriService, Acknowledgement.ResultsUri), null, vstrUsernamePassword);
                        if (HttpStatusCode == 202 && DateTime.Now >= dtmWaitUntil)
                            break;
                        if (HttpStatusCode == 202)
                            Thread.Sleep(500);
                    }
                }

                if (HttpStatusCode == 202)
                {
                    Status = NESTSubmissionStatus.Pending;
                    AddMessage(rlsBLLMessage, clsNestConstants.strPENDING_RESPONSE, "Sent to NEST as acknowledgement " + Acknowledgement.AcknowledgementId +
                        ", expected to be processed by " + Acknowledgement.ExpectedCompletionTime.ToString("dd/MM/yyyy HH:mm"), clsEnum.enmMessageType.Information);
                    return true;
                }
                if (HttpStatusCode == 200)
                {
                    robjResponse = Read<TResponse>(strAnswer);
                    Status = NESTSubmissionStatus.Successful;
                    return true;
                }

                Error = Read<NESTError>(strAnswer);
                Status = NESTSubmissionStatus.Failed;
                AddMessage(rlsBLLMessage, "NEST Error " + Error.ErrorCode, Error.ErrorMessage, clsEnum.enmMessageType.Critical);
                return false;
            }
            catch (Exception ex) when (ex is WebException || ex is InvalidOperationException)
            {
                Status = NESTSubmissionStatus.Failed;
                AddMessage(rlsBLLMessage, "NEST Error", "The exchange with NEST at " + uriService + " failed: " + ex.Message, clsEnum.enmMessageType.Critical);
                return false;
            }
        }

        private string Exchange(string vstrMethod, Uri vuriAddress, string vstrBody, string vstrUsernamePassword)
        {
            HttpWebRequest objRequest = (HttpWebRequest)WebRequest.Create(vuriAddress);
            HttpWebResponse objResponse;

            objRequest.Method = vstrMethod;
            objRequest.Headers[HttpRequestHeader.Authorization] = "Basic " + vstrUsernamePassword;
            if (vstrBody != null)
            {
                byte[] bytBody = Encoding.UTF8.GetBytes(vstrBody);
                objRequest.ContentType = "text/xml; charset=utf-8";
                using (Stream objStream = objRequest.GetRequestStream())
                {
                    objStream.Write(bytBody, 0, bytBody.Length);
                }
            }

            try
            {
                objResponse = (HttpWebResponse)objRequest.GetResponse();
            }
            catch (WebException ex) when (ex.Response is HttpWebResponse)
            {
                // An error status still carries NEST's error document.
                objResponse = (HttpWebResponse)ex.Response;
            }

            using (objResponse)
            using (StreamReader objReader = new StreamReader(objResponse.GetResponseStream(), Encoding.UTF8))
            {
                HttpStatusCode = (int)objResponse.StatusCode;
                return objReader.ReadToEnd();
            }
        }

        private static T Read<T>(string vstrDocument)
        {
            return (T)new XmlSerializer(typeof(T)).Deserialize(new StringReader(vstrDocument));
        }

        protected static void AddMessage(List<clsBLLMessage> rlsBLLMessage, string vstrTitle, string vstrDescription, clsEnum.enmMessageType venmType)
        {
            rlsBLLMessage.Add(new clsBLLMessage(vstrTitle, clsNestConstants.strMESSAGE_LOCATION, vstrDescription, venmType));
        }

        /// <summary>
        /// Fetches the results of a request that the transaction records as pending and records its
        /// outcome on it: the schedule of a contribution schedule, the rejected workers or lines, or
        /// NEST's error. A request NEST has not processed yet stays pending (a message with
        /// strPENDING_RESPONSE says so) and false is returned, as for a failed one.
        /// </summary>
        public bool RetrieveResponse(dstNestTransaction.tblNestTransactionRow rdrNestTransaction, string vstrUsernamePassword, ref List<clsBLLMessage> rlsBLLMessage)
        {
            string strSubmission = "Acknowledgement " + rdrNestTransaction.lngAcknowledgementId;
            string strAnswer;
            string[] strRejected = new string[0];

            try
            {
                strAnswer = Exchange("GET", new Uri(rdrNestTransaction.strResultsUri), null, vstrUsernamePassword);
            }
            catch (WebException ex)
            {
                AddMessage(rlsBLLMessage, "NEST Error", "The exchange with NEST at " + rdrNestTransaction.strResultsUri + " failed: " + ex.Message, clsEnum.enmMessageType.Critical);
                return false;
            }
            if (HttpStatusCode == 202)
            {
                AddMessage(rlsBLLMessage, clsNestConstants.strPENDING_RESPONSE, strSubmission + " is not yet processed by NEST.", clsEnum.enmMessageType.Information);
                return false;
            }

            Status = NESTSubmissionStatus.Successful;
            if (HttpStatusCode != 200)
            {
                Error = Read<NESTError>(strAnswer);
                Status = NESTSubmissionStatus.Failed;
                rdrNestTransaction.strErrorCode = Error.ErrorCode;
                rdrNestTransaction.strErrorMessage = Error.ErrorMessage;
                AddMessage(rlsBLLMessage, "NEST Error " + Error.ErrorCode, strSubmission + ": " + Error.ErrorMessage, clsEnum.enmMessageType.Critical);
            }
            else if (rdrNestTransaction.lngenmWebApiMethod == (int)NESTSubmissionType.Contributions)
            {
                NestUpdateContributions.UpdateContributionsResponse objSchedule = Read<NestUpdateContributions.UpdateContributionsResponse>(strAnswer);
                rdrNestTransaction.strScheduleRefNumber = objSchedule.ScheduleReferenceNumber;
                rdrNestTransaction.dblTotalAmountPayable = (double)objSchedule.TotalAmountPayable;
                AddMessage(rlsBLLMessage, "NEST Contribution Schedule", "Contribution schedule " + objSchedule.ScheduleReferenceNumber + " of " +
                    objSchedule.TotalAmountPayable.ToString("C") + " is awaiting approval for payment.", clsEnum.enmMessageType.Information);
                strRejected = (objSchedule.Contribution ?? new NestUpdateContributions.ContributionResultType[0]).Where(c => c.Status == "Rejected")
                    .Select(c => c.NINumber + ": " + c.Reason).ToArray();
            }
            else if (rdrNestTransaction.lngenmWebApiMethod == (int)NESTSubmissionType.EnrolWorkers)
            {
                NESTEnrolWorkers.EnrolWorkersResponse objWorkers = Read<NESTEnrolWorkers.EnrolWorkersResponse>(strAnswer);
                AddMessage(rlsBLLMessage, "NEST Workers Enrolled", strSubmission + ": " + (objWorkers.Worker ?? new NESTEnrolWorkers.EnrolledWorkerType[0])
                    .Count(w => w.Status != "Rejected") + " worker(s) enrolled.", clsEnum.enmMessageType.Information);
                strRejected = (objWorkers.Worker ?? new NESTEnrolWorkers.EnrolledWorkerType[0]).Where(w => w.Status == "Rejected")
                    .Select(w => w.Forename + " " + w.Surname + " (" + w.NINumber + "): " + w.Reason).ToArray();
            }
            else
            {
                AddMessage(rlsBLLMessage, "NEST Response", strSubmission + " has been processed by NEST.", clsEnum.enmMessageType.Information);
            }
            foreach (string strLine in strRejected)
            {
                Status = NESTSubmissionStatus.Partial;
                AddMessage(rlsBLLMessage, "NEST Rejected", strLine, clsEnum.enmMessageType.Warning);
            }

            rdrNestTransaction.lngenmStatus = (int)Status;
            rdrNestTransaction.lngHttpStatusCode = HttpStatusCode;
            new clsNestTransaction().UpdateRow(rdrNestTransaction, ref rlsBLLMessage);
            return Status == NESTSubmissionStatus.Successful;
        }

        /// <summary>
        /// Records the request, its acknowledgement and outcome as the company's NEST transaction,
        /// and returns the record's key.
        /// </summary>
        protected int RecordTransaction(int vintPKCompany, NESTSubmissionType venmType, int vintTaxPeriod, decimal vdecTotalAmountPayable,
            string vstrScheduleRefNumber, ref List<clsBLLMessage> rlsBLLMessage)
        {
            clsNestTransaction objNestTransaction = new clsNestTransaction();
            dstNestTransaction.tblNestTransactionDataTable dtNestTransaction = new dstNestTransaction.tblNestTransactionDataTable();
            dstNestTransaction.tblNestTransactionRow drNestTransaction = dtNestTransaction.NewtblNestTransactionRow();
            int intPKNestTransaction = 0;

            objNestTransaction.SetRowDefaults(ref drNestTransaction);
            drNestTransaction.lngFKCompany = vintPKCompany;
            drNestTransaction.lngenmWebApiMethod = (int)venmType;
            drNestTransaction.lngenmStatus = (int)Status;
            drNestTransaction.lngHttpStatusCode = HttpStatusCode;
            if (Acknowledgement != null)
            {
                drNestTransaction.lngAcknowledgementId = Acknowledgement.AcknowledgementId;
                drNestTransaction.dtmExpectedCompletionTime = Acknowledgement.ExpectedCompletionTime;
                drNestTransaction.strNestStatus = Acknowledgement.Status;
                drNestTransaction.strResultsUri = new Uri(new Uri(Properties.Settings.Default.NESTServiceURL), Acknowledgement.ResultsUri).ToString();
            }
            if (Error != null)
            {
                drNestTransaction.strErrorCode = Error.ErrorCode;
                drNestTransaction.strErrorMessage = Error.ErrorMessage;
            }
            drNestTransaction.lngTaxPeriod = vintTaxPeriod;
            drNestTransaction.dblTotalAmountPayable = (double)vdecTotalAmountPayable;
            drNestTransaction.strScheduleRefNumber = vstrScheduleRefNumber;
            drNestTransaction.dtmDateCreated = DateTime.Now;
            dtNestTransaction.AddtblNestTransactionRow(drNestTransaction);

            objNestTransaction.InsertRow(drNestTransaction, ref intPKNestTransaction, ref rlsBLLMessage);
            return intPKNestTransaction;
        }
    }

    [Serializable]
    [XmlType(Namespace = clsNestOperation.strNAMESPACE)]
    [XmlRoot("Acknowledgement", Namespace = clsNestOperation.strNAMESPACE)]
    public class NESTAcknowledgement
    {
        public int AcknowledgementId { get; set; }

        public string Status { get; set; }

        public DateTime ExpectedCompletionTime { get; set; }

        public string ResultsUri { get; set; }
    }

    [Serializable]
    [XmlType(Namespace = clsNestOperation.strNAMESPACE)]
    [XmlRoot("Error", Namespace = clsNestOperation.strNAMESPACE)]
    public class NESTError
    {
        public string ErrorCode { get; set; }

        public string ErrorMessage { get; set; }
    }

    /// <summary>A request for the notices NEST holds for an employer, dated within the dates it gives.</summary>
    [Serializable]
    [XmlType(Namespace = clsNestOperation.strNAMESPACE)]
    public class NESTNoticesRequest
    {
        public string EmployerReferenceNumber { get; set; }

        [XmlElement(DataType = "date")]
        public DateTime FromDate { get; set; }

        [XmlIgnore]
        public bool FromDateSpecified { get; set; }

        [XmlElement(DataType = "date")]
        public DateTime ToDate { get; set; }

        [XmlIgnore]
        public bool ToDateSpecified { get; set; }

        /// <summary>Gives the dates; a default date sets no limit.</summary>
        public void SetDates(DateTime vdtmFrom, DateTime vdtmTo)
        {
            FromDate = vdtmFrom;
            FromDateSpecified = vdtmFrom > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING;
            ToDate = vdtmTo;
            ToDateSpecified = vdtmTo > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING;
        }
    }
}
