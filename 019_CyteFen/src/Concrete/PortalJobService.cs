/*
 * Links jobs held by a remote portal web API to rows in the local tblPortalJob table. GetJob
 * fetches one job by id and deserializes it with Newtonsoft.Json. Each Process*Job handler then
 * branches on the job's status: the two failure statuses become error messages through
 * ProcessPortalJobErrors, and any other status has its strData read as a result of a type that
 * depends on the handler. Unless a result branch returns early, each handler ends by writing the
 * job's progress back to the local row. All methods are static and report only by appending to a
 * list the caller owns and passes by ref.
 */
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using IXVENOR.Datasets.Standard;
using CyteFen.Abstract;
using CyteFen.Models;
using CyteFen;
using GalneRen.Payroll.EnumConversion;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using static IXVENOR.Datasets.Standard.dstPortalJob;
using static VALRAVAN.clsEnum;
using GalneRen.Payroll.Enums;

namespace CyteFen.Concrete
{
    /// <summary>
    /// The class has no fields, so calls share no in-memory state apart from the message list
    /// passed to them.
    /// </summary>
    public class PortalJobService
    {
        /// <summary>
        /// Returns the deserialized job, or null after adding an error message when the portal
        /// gives no usable body; rlsMessage is passed through to the web client, so it may also
        /// receive messages from there.
        /// </summary>
        public static Job GetJob(string strJobId, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            try
            {
                // The id is appended to the API base with no encoding; for id "abc" the request
                // goes to the base followed by "jobs/abc".
                var strUrl = clsWebApi.GetAPI2URI() + "jobs/" + strJobId;

                var client = new WebApiClient(GalneRen.WebResponse.Enums.Action.Default, strUrl);

                var strJobData = client.ReturnObjectFromPortal(intFKUser, ref rlsMessage);

                // A null or empty response string is treated as failure, so no deserialization is
                // tried.
                if (string.IsNullOrEmpty(strJobData))
                {
                    rlsMessage.Add(new clsBLLMessage("Error retrieving job", enmMessageType.Error));
                    return null;
                }

                var objJob = Newtonsoft.Json.JsonConvert.DeserializeObject<Job>(strJobData);
                // A body of the JSON literal null deserializes to null and gets the same message
                // as an empty response, so callers see one failure case.
                if (objJob == null)
                {
                    rlsMessage.Add(new clsBLLMessage("Error retrieving job", enmMessageType.Error));
                    return null;
                }

                return objJob;
            }
            catch (WebException e)
            {
                // Only WebException is caught, and it is thrown again, so network failures reach
                // the caller as exceptions rather than messages, as do all other exceptions.
                throw e;
            }
        }

        /// <summary>
        /// Turns a failed job's strData, an ErrorsDto in JSON, into one error message per portal
        /// error, each headed with the job id.
        /// </summary>
        public static void ProcessPortalJobErrors(Job objJob, ref List<clsBLLMessage> rlsMessages)
        {
            // Data of two characters or fewer, such as "{}" or "[]", cannot hold any error
            // entries, so a generic message is added and nothing is parsed.
            if (string.IsNullOrEmpty(objJob.strData) || objJob.strData.Length <= 2)
            {
                rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, "An unexpected error occurred processing job", enmMessageType.Error));
                return;
            }

            var objErrors = Newtonsoft.Json.JsonConvert.DeserializeObject<ErrorsDto>(objJob.strData);
            // The text "null" passes the length check, deserializes to null and returns here with
            // no message at all.
            if (objErrors == null)
                return;

            // A parsed object with no errors still gets the generic message, so a failed job never
            // passes through this branch silently.
            if (objErrors.Errors == null || !objErrors.Errors.Any())
                rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, "An unexpected error occurred processing job", enmMessageType.Error));
            else
                foreach (var objError in objErrors.Errors)
                {
                    // An error with Message "Invalid code" and Code 12 becomes the text "Invalid
                    // code (error 12)".
                    rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, objError.Message + " (error " + objError.Code + ")", enmMessageType.Error));
                }
        }

        /// <summary>
        /// Builds a row for a job being recorded locally for the first time, taking pay frequency,
        /// tax period and the parent transaction key from the caller because the Job does not carry
        /// them.
        /// </summary>
        public static tblPortalJobRow GetNewRowFromJob(Job objJob, int lngPKPortalTransaction, int lngTaxWM, int lngenmPayFrequency)
        {
            var dtbPortalJobs = new tblPortalJobDataTable();
            // NewRow gives a detached row; it is not added to dtbPortalJobs, so the caller has to
            // add it to a table itself.
            var drPortalJob = (tblPortalJobRow)dtbPortalJobs.NewRow();

            drPortalJob.dtmCreated = objJob.dtmCreated;
            drPortalJob.lngenmJobStage = objJob.lngenmJobStage;
            drPortalJob.lngenmJobStatus = objJob.lngenmJobStatus;
            drPortalJob.lngenmPayFrequency = lngenmPayFrequency;
            drPortalJob.lngPercentageCompletion = objJob.lngPercentageCompletion;
            drPortalJob.lngTaxWM = lngTaxWM;
            drPortalJob.strData = objJob.strData;
            drPortalJob.strJobId = objJob.strJobId;
            drPortalJob.lngFKPortalTransaction = lngPKPortalTransaction;
            // The key is set to 0 so that the row has a value before the database assigns one.
            drPortalJob.lngPKPortalJob = 0;

            return drPortalJob;
        }

        /// <summary>
        /// Copies only the fields that Job carries; pay frequency, tax period, transaction key and
        /// row key keep the column defaults of the new detached row.
        /// </summary>
        public static tblPortalJobRow GetRowFromJob(Job objJob)
        {
            var dtbPortalJobs = new tblPortalJobDataTable();
            var drPortalJob = (tblPortalJobRow)dtbPortalJobs.NewRow();

            drPortalJob.dtmCreated = objJob.dtmCreated;
            drPortalJob.lngenmJobStage = objJob.lngenmJobStage;
            drPortalJob.lngenmJobStatus = objJob.lngenmJobStatus;
            drPortalJob.lngPercentageCompletion = objJob.lngPercentageCompletion;
            drPortalJob.strData = objJob.strData;
            drPortalJob.strJobId = objJob.strJobId;

            return drPortalJob;
        }

        /// <summary>
        /// Despite the name, values flow from objJob into the given row, which is changed in place
        /// and returned as the same instance.
        /// </summary>
        public static tblPortalJobRow TransferValuesFromRowToJob(tblPortalJobRow drPortalJob, Job objJob)
        {
            drPortalJob.dtmCreated = objJob.dtmCreated;
            drPortalJob.lngenmJobStage = objJob.lngenmJobStage;
            drPortalJob.lngenmJobStatus = objJob.lngenmJobStatus;
            drPortalJob.lngPercentageCompletion = objJob.lngPercentageCompletion;
            drPortalJob.strData = objJob.strData;
            drPortalJob.strJobId = objJob.strJobId;

            return drPortalJob;
        }

        /// <summary>
        /// On success, counts the records the portal reports as saved and adds one summary message
        /// labelled with the pay frequency and tax period.
        /// </summary>
        public static void ProcessP45UploadJob(Job objJob, int intTaxPeriod, PayFrequency enmPayFrequency, ref List<clsBLLMessage> rlsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref rlsMessages);
            }
            //get results
            else
            {
                // Null data is checked before parsing so that the empty-result return below
                // handles it instead of an exception.
                var objSaveResults = objJob.strData == null ? null : Newtonsoft.Json.JsonConvert.DeserializeObject<List<SaveResultDto>>(objJob.strData);
                // A missing or empty result list returns before the local job is updated, so the stored job
                // keeps its earlier status.
                if (objSaveResults == null || !objSaveResults.Any())
                    return;

                // Only Success records are counted; records with other statuses are neither
                // counted nor reported here.
                var intSuccessfulResults = objSaveResults.Where(x => x.enmStatus == GalneRen.Portal.Enums.RecordStatus.Success).Count();
                var strPayFreq = clsEnumConversion.GetIncrementNameFromPayFrequencyEnum(enmPayFrequency);

                // For tax period 5 and three successes the text is the increment name, then " 5:
                // 3 P45s uploaded successfully.", and a single success uses "P45".
                rlsMessages.Add(new clsBLLMessage("Job complete", "", strPayFreq + " " + intTaxPeriod + ":  " + intSuccessfulResults + (intSuccessfulResults == 1 ? " P45 " : " P45s ") + "uploaded successfully.", enmMessageType.Success));
            }

            //update local job 
            clsJob.UpdateLocalJob(objJob, ref rlsMessages);
        }

        /// <summary>
        /// Follows the same steps as the P45 upload handler but has no pay period in its message.
        /// </summary>
        public static void ProcessP60UploadJob(Job objJob, ref List<clsBLLMessage> rlsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref rlsMessages);
            }
            //get results
            else
            {
                var objSaveResults = objJob.strData == null ? null : Newtonsoft.Json.JsonConvert.DeserializeObject<List<SaveResultDto>>(objJob.strData);
                // A missing or empty result list returns before the local job is updated, so the stored job
                // keeps its earlier status.
                if (objSaveResults == null || !objSaveResults.Any())
                    return;

                var intSuccessfulResults = objSaveResults.Where(x => x.enmStatus == GalneRen.Portal.Enums.RecordStatus.Success).Count();

                rlsMessages.Add(new clsBLLMessage("Job complete ", "", intSuccessfulResults + (intSuccessfulResults == 1 ? " P60 " : " P60s ") + "uploaded successfully.", enmMessageType.Success));
            }

            //update local job            
            clsJob.UpdateLocalJob(objJob, ref rlsMessages);
        }

        /// <summary>
        /// A result may come in either of two JSON shapes, and the handler tries the process-state
        /// shape first.
        /// </summary>
        public static void ProcessCompanyUploadJob(Job objJob, ICustomerService iCustomerService, ref List<clsBLLMessage> rlsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref rlsMessages);
            }
            //get results
            else
            {
                // Returning here also skips the local update at the end, so the stored row keeps
                // its old status.
                if (objJob.strData == null) return;
                // If the data parses with CompaniesProcessStates present, no results are saved and
                // only the success message below is added.
                CustomerProcessStateDto objPreUploadData = (CustomerProcessStateDto)Newtonsoft.Json.JsonConvert.DeserializeObject<CustomerProcessStateDto>(objJob.strData);

                if (objPreUploadData == null || objPreUploadData.CompaniesProcessStates == null)
                {
                    // The same text is parsed a second time as a save result; with both result
                    // lists null it returns before any message or local update.
                    var objCompanyResults = (CustomerSaveResultDto)Newtonsoft.Json.JsonConvert.DeserializeObject<CustomerSaveResultDto>(objJob.strData);
                    if (objCompanyResults == null || (objCompanyResults.BeneficiaryResults == null && objCompanyResults.CompanyResults == null))
                        return;

                    iCustomerService.SaveResults(objCompanyResults, ref rlsMessages);
                }

                // Added after either path, including when SaveResults has reported errors into the
                // same list.
                rlsMessages.Add(new clsBLLMessage("Job complete", "", "Upload successful.", enmMessageType.Success));
            }

            //update local job 
            clsJob.UpdateLocalJob(objJob, ref rlsMessages);
        }

        /// <summary>
        /// Unlike the handlers above, this one updates the local row through this class's
        /// UpdateLocalJob.
        /// </summary>
        public static void ProcessPayslipUploadJob(Job objJob, IPayService iPayService, ref List<clsBLLMessage> lsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref lsMessages);
            }
            //get results
            else
            {
                // Early returns inside SavePayResults leave only that method, so the local job
                // update below still runs for bad or missing data.
                PortalJobService.SavePayResults(objJob, iPayService, ref lsMessages);
            }

            //update local job 
            PortalJobService.UpdateLocalJob(objJob, ref lsMessages);
        }

        /// <summary>
        /// The job data is one JSON integer giving how many payslips were recalled.
        /// </summary>
        public static void ProcessPayslipRecallJob(Job objJob, ref List<clsBLLMessage> lsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref lsMessages);
            }
            //get results
            else
            {
                if (objJob.strData == null) return;
                // Data "3" gives "3 payslips recalled successfully.", "1" gives "1 payslip
                // recalled successfully." and "0" gives the no-payslips message; text that is not
                // an integer throws.
                var intCount = Newtonsoft.Json.JsonConvert.DeserializeObject<Int32>(objJob.strData);

                if (intCount == 0)
                    lsMessages.Add(new clsBLLMessage("Job complete", "", "No payslips to recall for this pay period.", enmMessageType.Success));
                else
                    lsMessages.Add(new clsBLLMessage("Job complete", "", (intCount == 1 ? "1 payslip " : intCount + " payslips ") + "recalled successfully.", enmMessageType.Success));
            }

            //update local job 
            PortalJobService.UpdateLocalJob(objJob, ref lsMessages);
        }

        /// <summary>
        /// Same as the payslip recall handler, with P60 wording.
        /// </summary>
        public static void ProcessP60RecallJob(Job objJob, ref List<clsBLLMessage> lsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref lsMessages);
            }
            //get results
            else
            {
                if (objJob.strData == null) return;
                var intCount = Newtonsoft.Json.JsonConvert.DeserializeObject<Int32>(objJob.strData);

                if (intCount == 0)
                    lsMessages.Add(new clsBLLMessage("Job complete", "", "No P60s to recall for this pay period.", enmMessageType.Success));
                else
                    lsMessages.Add(new clsBLLMessage("Job complete", "", (intCount == 1 ? "1 P60 " : intCount + " P60s ") + "recalled successfully.", enmMessageType.Success));
            }

            //update local job 
            PortalJobService.UpdateLocalJob(objJob, ref lsMessages);
        }

        /// <summary>
        /// Same as the payslip recall handler, with P45 wording.
        /// </summary>
        public static void ProcessP45RecallJob(Job objJob, ref List<clsBLLMessage> lsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref lsMessages);
            }
            //get results
            else
            {
                if (objJob.strData == null) return;
                var intCount = Newtonsoft.Json.JsonConvert.DeserializeObject<Int32>(objJob.strData);

                if (intCount == 0)
                    lsMessages.Add(new clsBLLMessage("Job complete", "", "No P45s to recall for this pay period.", enmMessageType.Success));
                else
                    lsMessages.Add(new clsBLLMessage("Job complete", "", (intCount == 1 ? "1 P45 " : intCount + " P45s ") + "recalled successfully.", enmMessageType.Success));
            }

            //update local job 
            PortalJobService.UpdateLocalJob(objJob, ref lsMessages);
        }

        /// <summary>
        /// Has no result branch: a successful job adds no message and only has its local row
        /// updated.
        /// </summary>
        public static void ProcessTempUpdateProcessingJob(Job objJob, ref List<clsBLLMessage> lsMessages)
        {
            //get errors
            if (objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailDataProcessingValidation
                || objJob.lngenmJobStatus == (int)VALRAVAN.Classes.WebAPI.DTOs.Response.JobStatus.FailJobProcessing)
            {
                PortalJobService.ProcessPortalJobErrors(objJob, ref lsMessages);
            }

            //update local job 
            PortalJobService.UpdateLocalJob(objJob, ref lsMessages);
        }

        /// <summary>
        /// Parses the payment save result and lets the pay service save it, then reports the count
        /// the service returns.
        /// </summary>
        static void SavePayResults(Job objJob, IPayService iPayService, ref List<clsBLLMessage> lsMessages)
        {
            if (objJob.strData == null) return;

            var objSaveResult = Newtonsoft.Json.JsonConvert.DeserializeObject<CustomerPaymentSaveResultDto>(objJob.strData);
            if (objSaveResult == null)
                return;

            // The success count comes from the service, so the message reflects what it saved
            // rather than how many entries the portal sent.
            var intSuccessfulResults = iPayService.SaveResults(objSaveResult, ref lsMessages);

            lsMessages.Add(new clsBLLMessage("Job complete", "", (intSuccessfulResults == 1 ? "1 payslip " : intSuccessfulResults + " payslips ") + "uploaded successfully.", enmMessageType.Success));
        }

        /// <summary>
        /// Copies stage, status, completion and data from the portal job into the first local row
        /// with the same job id, then saves it.
        /// </summary>
        public static void UpdateLocalJob(Job objJob, ref List<clsBLLMessage> rlsMessages)
        {
            var dtbJobs = new tblPortalJobDataTable();
            var clsPortalJob = new VALRAVAN.clsPortalJob();

            // A failed lookup adds an error message and nothing is saved.
            if (!clsPortalJob.GetRowsByJobId(objJob.strJobId, ref dtbJobs))
            {
                rlsMessages.Add(new clsBLLMessage("Error retrieving job from local DB", enmMessageType.Error));
            }
            else
            {
                var lngFKCompany = 0;

                // Only the first matching row is updated; any other rows with the same job id are
                // left unchanged.
                var drPortalJob = dtbJobs[0];
                drPortalJob.lngenmJobStage = objJob.lngenmJobStage;
                drPortalJob.lngenmJobStatus = objJob.lngenmJobStatus;
                drPortalJob.lngPercentageCompletion = objJob.lngPercentageCompletion;
                // Null data is stored as an empty string, so the column never receives null from
                // this method.
                drPortalJob.strData = (object)objJob.strData == null ? "" : objJob.strData;

                // The company key is passed as 0 and the value SaveRow writes back is not read.
                clsPortalJob.SaveRow(drPortalJob, ref lngFKCompany, ref rlsMessages);
            }
        }
        
        /// <summary>
        /// Takes values from a failed job and loads them into local table ready for re-submission.  
        /// </summary>
        public static void ReSubmitFailedJob(Job objJob, int lngPKPortalJob, int lngPKUser, int lngPKCompany, ref List<clsBLLMessage> rlsMessages)
        {
            // Thrown before any database work, so a null job changes nothing locally.
            if (objJob == null)
                throw new ArgumentNullException();

            var dtbJobs = new dstPortalJob.tblPortalJobDataTable();
            var clsPortalJob = new VALRAVAN.clsPortalJob();
            var clsPortalTrans = new VALRAVAN.clsPortalTransaction();

            if (!clsPortalJob.GetRowsByJobId(objJob.strJobId, ref dtbJobs))
            {
                rlsMessages.Add(new clsBLLMessage("Error retrieving job from local DB", enmMessageType.Error));
            }
            else
            {
                // The transaction status is set before the job row is reset, and its outcome is
                // reported only through the message list, so the row update runs either way.
                var drPortalJob = dtbJobs[0];

                //set trans submission status local db
                clsPortalTrans.UpdateTransactionSubmissionStatus(GalneRen.Portal.Enums.PortalSubmissionStatus.AwaitingSubmission,
                                                                                drPortalJob.lngFKPortalTransaction, ref rlsMessages);
                
                //update job               
                drPortalJob.strJobId = objJob.strJobId;
                // Status is set to 1 and stage, completion, tax period and pay frequency to 0,
                // with data cleared, so the row no longer holds the failed run's values.
                drPortalJob.lngenmJobStatus = 1;
                drPortalJob.lngPercentageCompletion = 0;
                drPortalJob.strData = "";
                drPortalJob.lngenmJobStage = 0;
                drPortalJob.lngTaxWM = 0;
                drPortalJob.lngenmPayFrequency = 0;
                // DateTime.Now stamps local time rather than UTC as the new creation time.
                drPortalJob.dtmCreated = DateTime.Now;

                // UpdateRow is used here where UpdateLocalJob uses SaveRow, and this call takes no
                // company key.
                clsPortalJob.UpdateRow(drPortalJob, ref rlsMessages);
            }
        }
    }
}
