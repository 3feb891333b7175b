/*
 * Builds P45 payloads from local view rows and submits or recalls them through the portal web API.
 * The company path runs in order. ExecuteP45Submission stores the payload and selection in fields.
 * GetPendingJob reads the selection to refuse a second job for the same company, tax period and
 * pay frequency. A Pending transaction is created, then ExecuteP45UploadJob posts the payload and
 * saves the returned job row. The employee and recall methods call the API directly and report
 * only through the ref message list. The two fields hold the latest call's arguments, so
 * overlapping submissions on one instance would read each other's data.
 */
using VALRAVAN;
using VALRAVAN.Classes.Selection;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using GalneRen.Portal.Enums;
using CyteFen.Abstract;
using CyteFen;
using System;
using System.Collections.Generic;
using System.Linq;
using GalneRen.Payroll.Enums;
using static VALRAVAN.clsEnum;

namespace CyteFen.Concrete
{
    public class P45Service : IP45Service
    {
        /// <summary>
        /// Supplies the IPortalP45 reader used by both Build methods.
        /// </summary>
        private readonly CyteFen.Factory.IBllFactory _iBllFactory;
        /// <summary>
        /// Set by ExecuteP45Submission and read only by ExecuteP45UploadJob.
        /// </summary>
        private CustomerP45sDto _objCustomerP45sDto;
        /// <summary>
        /// Read by GetPendingJob and ExecuteP45UploadJob, so it must be set before either runs.
        /// </summary>
        private clsPortalSyncSelection _objPortalSyncSelection;

        public P45Service(CyteFen.Factory.IBllFactory iBllFactory)
        {
            this._iBllFactory = iBllFactory;
        }

        /// <summary>
        /// Returns null when the view has no rows for the company, pay frequency and tax period, so
        /// callers must handle a null payload. The DTO's company id is taken from row 0 only.
        /// </summary>
        public CustomerP45sDto BuildCompanyP45sDtoPayload(string strCustomerId, int lngPKCompany, int lngFKLUPayFrequency,
            int lngTaxWm)
        {
            // A zero or negative company key throws before any data access.
            if (lngPKCompany <= 0)
                throw new ArgumentNullException();

            IPortalP45 iPortalP45 = this._iBllFactory.CreatePortalP45();
            dstxPortalP45.vwPortalP45DataTable objvwPortalP45 =
                iPortalP45.GetPortalP45RowsByCompany(lngPKCompany, lngFKLUPayFrequency, lngTaxWm);

            // The object cast forces a reference null check, bypassing any == overload on the
            // typed table.
            if ((object) objvwPortalP45 == null || objvwPortalP45.Rows.Count == 0) return null;

            var dtoP45Payload = new CustomerP45sDto(strCustomerId, objvwPortalP45[0].strCompanyId, objvwPortalP45);

            return dtoP45Payload;
        }

        /// <summary>
        /// Same shape as the company builder but filtered to one employee. It still returns null
        /// when no rows come back.
        /// </summary>
        public CustomerP45sDto BuildEmployeeP45DtoPayload(string strCustomerId, int lngPKEmployee)
        {
            if (lngPKEmployee <= 0)
                throw new ArgumentNullException();

            IPortalP45 iPortalP45 = this._iBllFactory.CreatePortalP45();
            dstxPortalP45.vwPortalP45DataTable objvwPortalP45 = iPortalP45.GetPortalP45RowsByEmployee(lngPKEmployee);

            if ((object) objvwPortalP45 == null || objvwPortalP45.Rows.Count == 0) return null;

            var dtoP45Payload = new CustomerP45sDto(strCustomerId, objvwPortalP45[0].strCompanyId, objvwPortalP45);

            return dtoP45Payload;
        }

        /// <summary>
        /// Pending-job, empty-payload and upload failures return false, with the reason added to
        /// lsBLLMessage. Exceptions from GetPendingJob or from transaction creation escape, because
        /// those steps run before the try block.
        /// </summary>
        public bool ExecuteP45Submission(CustomerP45sDto objCustomerP45sDto,
            clsPortalSyncSelection objPortalSyncSelection, ref List<clsBLLMessage> lsBLLMessage)
        {
            string strTransactionTypeReturns = PortalTransactionType.CompanyP45s.ToString();
            var objclsPortalTransaction = new clsPortalTransaction();
            int lngPortalTransaction = 0;

            // Must happen before GetPendingJob, which reads the selection field.
            this._objCustomerP45sDto = objCustomerP45sDto;
            this._objPortalSyncSelection = objPortalSyncSelection;

            // A null result means the lookup itself reported failure. That case falls through, and
            // submission goes ahead as though no job were pending.
            dstPortalJob.tblPortalJobDataTable objPorttblPortalJob = GetPendingJob();
            if (objPorttblPortalJob != null &&
                objPorttblPortalJob.Any()) // there is a job pending, they need to refresh the job status first.
            {
                lsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Job in progress",
                    objPortalSyncSelection.strCompanyName,
                    "Company has a job that has not yet completed. Please check status of job before proceeding.",
                    enmMessageType.warning));
                return false;
            }

            // The transaction is created as Pending before the payload is checked, so from here on
            // every early exit must leave it in a final state. The empty-payload return below marks
            // it Failed and adds a message.
            if (
                !objclsPortalTransaction.CreateNewTransactionInTalmevik("", strTransactionTypeReturns, "", "",
                    objPortalSyncSelection.lngPKUser, objPortalSyncSelection.lngPKCompany, "",
                    PortalSubmissionStatus.Pending, ref lngPortalTransaction, ref lsBLLMessage))
            {
                // No transaction id exists yet, so there is nothing to mark Failed before
                // throwing.
                throw new InvalidOperationException();
            }

            try
            {
                // Only the first company entry's P45s are counted. A null or empty CompanyP45s
                // throws here and is turned into a Failed status by the catch below.
                if ((object) objCustomerP45sDto == null || objCustomerP45sDto.CompanyP45s[0].P45s.Count == 0)
                {
                    objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                        lngPortalTransaction, ref lsBLLMessage);
                    lsBLLMessage.Add(new clsBLLMessage("No data found", objPortalSyncSelection.strCompanyName,
                        "No P45s to submit for this period", enmMessageType.warning));
                    return false;
                }

                return this.ExecuteP45UploadJob(lngPortalTransaction, ref lsBLLMessage);
            }
            catch (Exception ex)
            {
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPortalTransaction, ref lsBLLMessage);
                lsBLLMessage.Add(new clsBLLMessage(ex.Message, enmMessageType.warning));
                return false;
            }
        }

        /// <summary>
        /// Looks up jobs for the selected company, tax period and pay frequency, passing 1 as the
        /// last filter argument. Returns the table, possibly empty, or null when the lookup reports
        /// failure.
        /// </summary>
        private dstPortalJob.tblPortalJobDataTable GetPendingJob()
        {
            var objQtacClsPortalJob = new clsPortalJob();
            dstPortalJob.tblPortalJobDataTable objPortTblPortalJobTable =
                new dstPortalJob.tblPortalJobDataTable();

            var objTblPayFrequency = new clsLUPayFrequency();
            // If GetEnumFromPK leaves this at 0, no enum was resolved and the method throws.
            // ExecuteP45Submission does not catch that throw.
            PayFrequency enumPayFrequency = 0;
            objTblPayFrequency.GetEnumFromPK(ref enumPayFrequency,
                this._objPortalSyncSelection.objPayPeriod.lngFKLUPayFrequency);
            if (enumPayFrequency == 0) throw new InvalidOperationException();

            // The pay frequency goes to the lookup as the resolved enum value cast to int, not as
            // the lookup-table key.
            if (!objQtacClsPortalJob.GetRowsByCompanyAndEnumPayFrequencyAndTaxWM(PortalTransactionType.CompanyP45s,
                this._objPortalSyncSelection.lngPKCompany, this._objPortalSyncSelection.objPayPeriod.lngTaxWM,
                (int) enumPayFrequency, 1,
                ref objPortTblPortalJobTable)) return null;
            return objPortTblPortalJobTable;
        }

        /// <summary>
        /// Submits the stored payload, then saves the returned job locally against the transaction.
        /// Returns false when the portal gives no job or the job cannot be saved locally.
        /// </summary>
        private bool ExecuteP45UploadJob(int lngPKPortalTransaction, ref List<clsBLLMessage> lsBLLMessage)
        {
            var objclsPortalTransaction = new clsPortalTransaction();
            // Posts under the selection's company id, not the id held inside the payload.
            var objTransactionJob = this.SubmitP45Dto(this._objCustomerP45sDto,
                this._objPortalSyncSelection.lngPKUser, this._objPortalSyncSelection.strCompanyId, ref lsBLLMessage);

            if (objTransactionJob == null)
            {
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPKPortalTransaction, ref lsBLLMessage);
                lsBLLMessage.Add(new clsBLLMessage("Error creating job", this._objPortalSyncSelection.strCompanyName,
                    "An error was encountered submitting the job to the portal", enmMessageType.warning));
                return false;
            }

            int lngNewPk = 0;
            // The new row links the returned portal job to this transaction and records the
            // selected tax period and pay frequency key.
            dstPortalJob.tblPortalJobRow rowNewJobForPortalTransaction =
                PortalJobService.GetNewRowFromJob(objTransactionJob, lngPKPortalTransaction,
                    this._objPortalSyncSelection.objPayPeriod.lngTaxWM,
                    this._objPortalSyncSelection.objPayPeriod.lngFKLUPayFrequency);

            var objQtacClsPortTblPortalJob = new clsPortalJob();
            // On a false result the transaction is marked Failed and the method returns false,
            // even though the portal has already returned a job.
            if (!objQtacClsPortTblPortalJob.SaveRow(rowNewJobForPortalTransaction, ref lngNewPk, ref lsBLLMessage))
            {
                objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Failed,
                    lngPKPortalTransaction, ref lsBLLMessage);
                // Two warnings are added: one generic, and one that names the company.
                lsBLLMessage.Add(new clsBLLMessage("Error saving job to local DB", enmMessageType.warning));
                lsBLLMessage.Add(new clsBLLMessage("Error saving job", this._objPortalSyncSelection.strCompanyName,
                    "Error saving job to local DB", enmMessageType.warning));
                return false;
            }

            // This runs only when SaveRow succeeded, so the transaction stays Pending and the
            // method returns true.
            objclsPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Pending,
                lngPKPortalTransaction, ref lsBLLMessage);
            lsBLLMessage.Add(new clsBLLMessage("Job in progress", this._objPortalSyncSelection.strCompanyName,
                "Job is in progress and awaiting a response from the portal", enmMessageType.info));
            return true;
        }

        /// <summary>
        /// Public, and also called by ExecuteP45UploadJob. The URI parts are joined with no
        /// separator check. For example, company id C1 gives the base followed by
        /// companies/C1/employees/p45s. Returns whatever job the client gives back, which may be
        /// null, as the upload job checks.
        /// </summary>
        public Models.Job SubmitP45Dto(CustomerP45sDto objCustomerP45Dto, int lngPkUser, string strCompanyId,
            ref List<clsBLLMessage> lsMessage)
        {
            // A null payload and an empty company list both throw ArgumentNullException. The
            // second also carries a parameter name and message.
            if (objCustomerP45Dto == null) throw new ArgumentNullException();

            if (objCustomerP45Dto.CompanyP45s == null || !objCustomerP45Dto.CompanyP45s.Any())
                throw new ArgumentNullException(nameof(objCustomerP45Dto), "No companies to submit");

            string submitPayrollUri = clsWebApi.GetAPI2URI() + "companies/" + strCompanyId + "/employees/p45s";
            var webApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.Post, submitPayrollUri);
            var objJob = webApiClient.SubmitObjectToPortal(objCustomerP45Dto, lngPkUser, ref lsMessage);

            return objJob;
        }

        /// <summary>
        /// Posts one employee's payload. On a reply it decodes the body as a JSON string and adds
        /// it as an info message. It returns nothing, so callers read the outcome from lsMessage.
        /// </summary>
        public void SubmitEmployeeP45Dto(CustomerP45sDto objCustomerP45Dto, string strEmployeeId, int lngPkUser,
            ref List<clsBLLMessage> lsMessage)
        {
            if (objCustomerP45Dto == null) throw new ArgumentNullException();

            if (objCustomerP45Dto.CompanyP45s == null || !objCustomerP45Dto.CompanyP45s.Any())
                throw new ArgumentNullException(nameof(objCustomerP45Dto), "No employee P45 to submit");

            string submitPayrollUri = clsWebApi.GetAPI2URI() + "employees/" + strEmployeeId + "/P45s";

            var webApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.Post, submitPayrollUri);
            string strSubmission = webApiClient.SubmitObjectReturnJsonString(objCustomerP45Dto, lngPkUser, ref lsMessage);

            // A null reply adds a warning instead of throwing.
            if (strSubmission == null)
            {
                lsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", "No results found",
                    VALRAVAN.clsEnum.enmMessageType.warning));
                return;
            }

            // The body must be a JSON string literal such as "done". An object or array body makes
            // DeserializeObject<string> throw, and nothing here catches it.
            string objJsonResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<string>(strSubmission);
            lsMessage.Add(new clsBLLMessage("Job complete", "", objJsonResponse, enmMessageType.info));
        }


        /// <summary>
        /// Every argument is checked first. The company id must be non-empty, pay frequency and
        /// user key positive, lngTaxWM from 1 to 56 and the tax year above 1000. Any failure throws
        /// ArgumentNullException. Example: company C1, frequency 1, period 12 and year Y give the
        /// base plus companies/C1/P45s/recall?payFrequency=1&amp;taxPeriod=12&amp;taxYear=Y.
        /// </summary>
        public Models.Job RecallP45s(string strCompanyID, int lngenmPayFrequency, int lngTaxWM,
            int lngTaxYear, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (String.IsNullOrEmpty(strCompanyID) ||
                lngenmPayFrequency <= 0 ||
                lngTaxWM <= 0 || lngTaxWM > 56 ||
                lngPkUser <= 0 ||
                lngTaxYear <= 1000)
                throw new ArgumentNullException();

            string recallP45Uri = clsWebApi.GetAPI2URI() + "companies/" + strCompanyID + "/P45s" + "/recall?payFrequency=" +
                                  lngenmPayFrequency +
                                  "&taxPeriod=" + lngTaxWM + "&taxYear=" + lngTaxYear;

            var webApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.RecallP45, recallP45Uri);
            // An empty string is sent as the body, so the URI alone describes the recall.
            var objJob = webApiClient.SubmitObjectToPortal("", lngPkUser, ref lsMessage);

            return objJob;
        }

        /// <summary>
        /// Employee-level recall with no tax period or year in the URI. Like SubmitEmployeeP45Dto,
        /// it reports only through lsMessage.
        /// </summary>
        public void RecallP45(string strEmployeeID, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (String.IsNullOrEmpty(strEmployeeID) ||
                lngPkUser <= 0)
                throw new ArgumentNullException();

            string recallP45Uri = clsWebApi.GetAPI2URI() + "employees/" + strEmployeeID + "/P45s" + "/recall";

            var webApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.RecallP45, recallP45Uri);
            string strSubmission = webApiClient.SubmitObjectReturnJsonString("", lngPkUser, ref lsMessage);

            if (strSubmission == null)
            {
                lsMessage.Add(new VALRAVAN.clsBLLMessage("Error", "", "No results found",
                    VALRAVAN.clsEnum.enmMessageType.warning));
                return;
            }

            // Same single-string decoding as SubmitEmployeeP45Dto, and it throws on a non-string
            // body.
            string objJsonResponse = Newtonsoft.Json.JsonConvert.DeserializeObject<string>(strSubmission);
            lsMessage.Add(new clsBLLMessage("Job complete", "", objJsonResponse, enmMessageType.info));
        }
    }
}
