/*
 * Builds P60 payloads from local query rows and submits or recalls them through the portal web
 * API. It follows the P45 service's transaction-and-job flow but is keyed by company alone.
 * ExecuteP60Submission stores its arguments in fields. GetPendingJob refuses a new submission
 * while the company has a matching job row. A Pending transaction is then created, and
 * ExecuteP60UploadJob posts the payload and records the returned job with zero tax period and pay
 * frequency. Employee submissions and both recalls call the API directly and report only through
 * the ref message list.
 */
using VALRAVAN;
using VALRAVAN.Classes.Selection;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using CyteFen.Abstract;
using CyteFen;
using GalneRen.Portal.Enums;
using System;
using System.Collections.Generic;
using System.Linq;
using GalneRen.WebResponse.Enums;
using CyteFen.Factory;
using Action = GalneRen.WebResponse.Enums.Action;
using static VALRAVAN.clsEnum;

namespace CyteFen.Concrete
{
    public class P60Service : IP60Service
    {
        /// <summary>
        /// Supplies the IPortalP60 reader for the Build methods.
        /// </summary>
        private readonly IBllFactory _iBllFactory;
        /// <summary>
        /// Payload from the latest ExecuteP60Submission, read by ExecuteP60UploadJob. It must be
        /// set before that method runs.
        /// </summary>
        private CustomerP60sDto _objCustomerP60sDto;
        /// <summary>
        /// Read by GetPendingJob and ExecuteP60UploadJob for the company key, user key and company
        /// name.
        /// </summary>
        private clsPortalSyncSelection _objPortalSyncSelection;

        public P60Service(IBllFactory iBllFactory)
        {
            this._iBllFactory = iBllFactory;
        }

        /// <summary>
        /// Takes only the company key, with no period filter. Returns null when there are no rows,
        /// and takes the company id from row 0.
        /// </summary>
        public CustomerP60sDto BuildCompanyP60sDtoPayload(string strCustomerId, int lngPKCompany)
        {
            if (lngPKCompany <= 0)
                throw new ArgumentNullException();

            IPortalP60 iPortalP60 = this._iBllFactory.CreatePortalP60();
            dstxPortalP60.spxSelectPortalP60sDataTable objvwPortalP60 = iPortalP60.GetPortalP60RowsByCompany(lngPKCompany);

            // A null or empty result gives a null payload rather than an empty DTO.
            if ((object) objvwPortalP60 == null || objvwPortalP60.Rows.Count == 0) return null;

            var dtoP60Payload = new CustomerP60sDto(strCustomerId, objvwPortalP60[0].strCompanyId, objvwPortalP60);

            return dtoP60Payload;
        }

        /// <summary>
        /// Employee variant. A non-positive key throws ArgumentNullException before the factory is
        /// used.
        /// </summary>
        public CustomerP60sDto BuildEmployeeP60DtoPayload(string strCustomerId, int lngPKEmployee)
        {
            if (lngPKEmployee <= 0)
                throw new ArgumentNullException();

            IPortalP60 iPortalP60 = this._iBllFactory.CreatePortalP60();
            dstxPortalP60.spxSelectPortalP60sDataTable objvwPortalP60 =
                iPortalP60.GetPortalP60RowsByEmployee(lngPKEmployee);

            if ((object) objvwPortalP60 == null || objvwPortalP60.Rows.Count == 0) return null;

            var dtoP60Payload = new CustomerP60sDto(strCustomerId, objvwPortalP60[0].strCompanyId, objvwPortalP60);

            return dtoP60Payload;
        }

        /// <summary>
        /// Same contract as the P45 submission: a pending job, empty payload or failed upload
        /// returns false with a message. An InvalidOperationException escapes when the transaction
        /// cannot be created.
        /// </summary>
        public bool ExecuteP60Submission(CustomerP60sDto objCustomerP60sDto,
            clsPortalSyncSelection objPortalSyncSelection, ref List<clsBLLMessage> lsBLLMessage)
        {
            string strTransactionTypeReturns = PortalTransactionType.CompanyP60s.ToString();
            var objclsPortalTransaction = new clsPortalTransaction();
            int lngPortalTransaction = 0;

            this._objCustomerP60sDto = objCustomerP60sDto;
            this._objPortalSyncSelection = objPortalSyncSelection;

            // A null result from a failed lookup is treated as no pending job.
            dstPortalJob.tblPortalJobDataTable objPorttblPortalJob = GetPendingJob();
            if (objPorttblPortalJob != null && objPorttblPortalJob.Any()
            ) // there is a job pending, they need to refresh the job status first.
            {
                lsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Job in progress",
                    objPortalSyncSelection.strCompanyName,
                    "Company has a job that has not yet completed. Please check status of job before proceeding.",
                    enmMessageType.warning));
                return false;
            }

            // From here the transaction exists as Pending. The no-data return below and
            // exceptions mark it Failed.
            if (
                !objclsPortalTransaction.CreateNewTransactionInTalmevik("", strTransactionTypeReturns, "", "",
                    objPortalSyncSelection.lngPKUser, objPortalSyncSelection.lngPKCompany, "",
                    PortalSubmissionStatus.Pending, ref lngPortalTransaction, ref lsBLLMessage))
            {
                throw new InvalidOperationException();
            }

            try
            {
                // Only CompanyP60s[0] is checked. A null or empty list throws and lands in the
                // catch below.
                if ((object) objCustomerP60sDto == null ||
                    objCustomerP60sDto.CompanyP60s[0].P60s.Count == 0)
                {
                    objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                        lngPortalTransaction, ref lsBLLMessage);
                    lsBLLMessage.Add(new clsBLLMessage("No data found", objPortalSyncSelection.strCompanyName,
                        "No P60s to submit for this period", enmMessageType.warning));
                    return false;
                }

                return this.ExecuteP60UploadJob(lngPortalTransaction, ref lsBLLMessage);
            }
            catch (Exception ex)
            {
                // Any exception inside the try marks the transaction Failed and becomes a warning
                // with the exception text.
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPortalTransaction, ref lsBLLMessage);
                lsBLLMessage.Add(new clsBLLMessage(ex.Message, enmMessageType.warning));
                return false;
            }
        }

        /// <summary>
        /// Matches by company only. Tax period and pay frequency are passed as 0, the same zeros
        /// ExecuteP60UploadJob writes to the job row, and 1 is passed as the last filter. Returns
        /// null when the lookup reports failure.
        /// </summary>
        private dstPortalJob.tblPortalJobDataTable GetPendingJob()
        {
            var objQtacClsPortalJob = new clsPortalJob();
            dstPortalJob.tblPortalJobDataTable objPortTblPortalJobTable =
                new dstPortalJob.tblPortalJobDataTable();
            if (!objQtacClsPortalJob.GetRowsByCompanyAndEnumPayFrequencyAndTaxWM(
                PortalTransactionType.CompanyP60s,
                this._objPortalSyncSelection.lngPKCompany, 0, 0, 1,
                ref objPortTblPortalJobTable)) return null;
            return objPortTblPortalJobTable;
        }

        private bool ExecuteP60UploadJob(int lngPKPortalTransaction, ref List<clsBLLMessage> lsBLLMessage)
        {
            var objclsPortalTransaction = new clsPortalTransaction();
            // Unlike the P45 path, no company id is passed; SubmitP60Dto reads it from the
            // payload.
            var objTransactionJob = this.SubmitP60Dto(this._objCustomerP60sDto,
                this._objPortalSyncSelection.lngPKUser, ref lsBLLMessage);

            if (objTransactionJob == null)
            {
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPKPortalTransaction, ref lsBLLMessage);
                lsBLLMessage.Add(new clsBLLMessage("Error creating job", this._objPortalSyncSelection.strCompanyName,
                    "An error was encountered submitting the job to the portal", enmMessageType.warning));
                return false;
            }

            int lngNewPk = 0;
            dstPortalJob.tblPortalJobRow rowNewJobForPortalTransaction =
                PortalJobService.GetNewRowFromJob(objTransactionJob, lngPKPortalTransaction, 0, 0);

            var objQtacClsPortTblPortalJob = new clsPortalJob();
            // A failed local save marks the transaction Failed even though the portal already
            // returned a job.
            if (!objQtacClsPortTblPortalJob.SaveRow(rowNewJobForPortalTransaction, ref lngNewPk, ref lsBLLMessage))
            {
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPKPortalTransaction, ref lsBLLMessage);
                lsBLLMessage.Add(new clsBLLMessage("Error saving job to local DB", enmMessageType.warning));
                lsBLLMessage.Add(new clsBLLMessage("Error saving job", this._objPortalSyncSelection.strCompanyName,
                    "Error saving job to local DB", enmMessageType.warning));
                return false;
            }

            // This runs only after a successful SaveRow, and the method returns true.
            objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Pending,
                lngPKPortalTransaction, ref lsBLLMessage);
            lsBLLMessage.Add(new clsBLLMessage("Job in progress", this._objPortalSyncSelection.strCompanyName,
                "Job is in progress and awaiting a response from the portal", enmMessageType.info));
            return true;
        }


        /// <summary>
        /// The URI uses CompanyP60s[0].CompanyId, so the whole payload is posted under the first
        /// company's path. For example, CompanyId C1 gives the base plus
        /// companies/C1/employees/p60s.
        /// </summary>
        public Models.Job SubmitP60Dto(CustomerP60sDto objCustomerP60Dto, int lngPkUser,
            ref List<clsBLLMessage> lsMessage)
        {
            // A null payload or empty company list throws before any request is built.
            if (objCustomerP60Dto == null) throw new ArgumentNullException();

            if (objCustomerP60Dto.CompanyP60s == null || !objCustomerP60Dto.CompanyP60s.Any())
                throw new ArgumentNullException(nameof(objCustomerP60Dto), "No companies to submit");

            string submitPayrollUri = clsWebApi.GetAPI2URI() + "companies/" + objCustomerP60Dto.CompanyP60s[0].CompanyId + "/employees/p60s";

            var webApiClient = new WebApiClient(Action.Post, submitPayrollUri);
            var objJob = webApiClient.SubmitObjectToPortal(objCustomerP60Dto, lngPkUser, ref lsMessage);

            return objJob;
        }

        /// <summary>
        /// Posts to the employee's p60 path. On a reply it adds the body, decoded as a JSON string,
        /// as an info message. It returns nothing, so the outcome is read from lsMessage.
        /// </summary>
        public void SubmitEmployeeP60Dto(CustomerP60sDto objCustomerP60Dto, string strEmployeeId, int lngPkUser,
            ref List<clsBLLMessage> lsMessage)
        {
            if (objCustomerP60Dto == null) throw new ArgumentNullException();

            if (objCustomerP60Dto.CompanyP60s == null || !objCustomerP60Dto.CompanyP60s.Any())
                throw new ArgumentNullException(nameof(objCustomerP60Dto), "No employee P60 to submit");

            string submitPayrollUri = clsWebApi.GetAPI2URI() + "employees/" + strEmployeeId + "/p60";

            var webApiClient = new WebApiClient(Action.Post, submitPayrollUri);
            string strSubmission = webApiClient.SubmitObjectReturnJsonString(objCustomerP60Dto, lngPkUser, ref lsMessage);

            // A null reply adds a warning and returns without throwing.
            if (strSubmission == null)
            {
                lsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", "No results found",
                    VALRAVAN.clsEnum.enmMessageType.warning));
                return;
            }

            // Throws if the body is not a JSON string literal, and nothing here catches it.
            string objJsonResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<string>(strSubmission);
            lsMessage.Add(new clsBLLMessage("Job complete", "", objJsonResponse, enmMessageType.info));
        }


        /// <summary>
        /// Unlike RecallP45s, only the company id and tax year are validated. Example: company C1
        /// and tax year Y give the base plus companies/C1/p60s/recall?taxYear=Y.
        /// </summary>
        public Models.Job RecallP60s(string strCompanyID, 
                                    int lngTaxYear, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (String.IsNullOrEmpty(strCompanyID) ||
                lngTaxYear <= 1000)
                throw new ArgumentNullException();

            string recallP60Uri = clsWebApi.GetAPI2URI() + "companies/" + strCompanyID + "/p60s" + "/recall?taxYear=" + lngTaxYear;

            var webApiClient = new WebApiClient(Action.RecallP60, recallP60Uri);
            // Empty body, because the URI carries the whole request.
            var objJob = webApiClient.SubmitObjectToPortal("", lngPkUser, ref lsMessage);

            return objJob;
        }

        /// <summary>
        /// The employee id must not equal the empty string and the tax year must exceed 1000.
        /// Either failure throws ArgumentNullException. The result is reported only through
        /// lsMessage.
        /// </summary>
        public void RecallP60(string strEmployeeID, int lngTaxYear, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (strEmployeeID == "" ||
                lngTaxYear <= 1000)
                throw new ArgumentNullException();

            string recallP60Uri = clsWebApi.GetAPI2URI() + "employees/" + strEmployeeID + "/p60s" + "/recall?taxYear=" + lngTaxYear;

            var webApiClient = new WebApiClient(Action.RecallP60, recallP60Uri);
            string strSubmission = webApiClient.SubmitObjectReturnJsonString("", lngPkUser, ref lsMessage);

            // A null reply adds a warning and returns.
            if (strSubmission == null)
            {
                lsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", "No results found",
                    VALRAVAN.clsEnum.enmMessageType.warning));
                return;
            }

            // Same single-string decoding as the employee submission, and it throws on an object
            // or array body.
            string objJsonResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<string>(strSubmission);
            lsMessage.Add(new clsBLLMessage("Job complete", "", objJsonResponse, enmMessageType.info));
        }
    }
}
