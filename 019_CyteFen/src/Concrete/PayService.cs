/*
 * Gathers local pay records that await upload into a CustomerPaymentsDto, sends it to the portal
 * web API, records the resulting job against a portal transaction, and applies the API's save
 * results back to local rows. The build methods load pending pay rows through BLL objects made by
 * the injected factory, and BuildPaymentDto fills each PayDto with ten kinds of child rows.
 * ExecutePayslipSubmission stores its DTO and selection in two fields, which GetPendingJob and
 * ExecutePayslipUploadJob then read, so it must run before those helpers. The recall and reset
 * methods send delete requests for a tax period and flag local rows for resubmission. Messages go
 * into a caller-supplied list passed by ref.
 */
using Newtonsoft.Json;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using VALRAVAN.Classes.Selection;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using GalneRen.Payroll.Enums;
using GalneRen.Portal.Enums;
using GalneRen.WebResponse.Enums;
using CyteFen;
using CyteFen;
using CyteFen.Abstract;
using CyteFen.Concrete;
using CyteFen.Factory;
using CyteFen.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using Action = GalneRen.WebResponse.Enums.Action;

namespace CyteFen.Concrete
{
    /// <summary>
    /// A class for handling all logic relating to payslips 
    /// </summary>
    public class PayService : IPayService
    {
        /// <summary>
        /// The injected instance of the Business Logic Factory
        /// </summary>
        private readonly IBllFactory _iBllFactory;
        /// <summary>
        /// The injected instance of the Temp Sync Service
        /// </summary>
        private readonly ITempSyncService _iTempSyncService;

        /// <summary>
        /// Shared per-instance state, overwritten on each ExecutePayslipSubmission call and read by
        /// ExecutePayslipUploadJob when it submits the payload.
        /// </summary>
        private CustomerPaymentsDto _objCustomerPaymentsDto;
        /// <summary>
        /// Supplies the company, user, display name and pay period (tax week/month and pay
        /// frequency key) that GetPendingJob and ExecutePayslipUploadJob use.
        /// </summary>
        private clsPortalSyncSelection _objPortalSyncSelection;
        /// <summary>
        /// Constructor for pay service
        /// </summary>
        /// <param name="iBllFactory">The injected instance of the Business Logic Factory</param>
        /// <param name="iTempSyncService">The injected instance of the Temp Sync Service</param>
        public PayService(IBllFactory iBllFactory, ITempSyncService iTempSyncService)
        {
            // The factory creates the portal pay BLL objects used by the build methods; the temp
            // sync service is used only by SaveResults to delete back-processed entries.
            _iBllFactory = iBllFactory;
            _iTempSyncService = iTempSyncService;
        }

        /// <summary>
        /// Builds payslip DTO for a company
        /// </summary>
        /// <param name="strCustomerId"></param>
        /// <param name="lngPKCompany"></param>
        /// <param name="lngFKLUPayFrequency"></param>
        /// <param name="lngTaxWm"></param>
        /// <returns></returns>
        public CustomerPaymentsDto BuildCompanyPayDtoPayload(string strCustomerId, int lngPKCompany, 
            int lngFKLUPayFrequency,int lngTaxWm)
        {
            // Tax period must be 1 to 56 and pay frequency may be 0, so 56 passes and 57 throws.
            // Every failed check throws ArgumentNullException, whichever argument is at fault.
            if (string.IsNullOrEmpty(strCustomerId) 
                || lngPKCompany <= 0
                || lngFKLUPayFrequency < 0
                || lngTaxWm <= 0 
                || lngTaxWm > 56)
                throw new ArgumentNullException();

            // GetCompany throws KeyNotFoundException if the company cannot be read. Its row
            // supplies strID, sent as the company id, and lngWPKCompany, the key used for the temp
            // sync lookup.
            dstCompany.tblCompanyRow drCompany =
                GetCompany(lngPKCompany);

            // Back-processed pay is looked up by the company's W key, not by the local
            // lngPKCompany passed in.
            List<BackProcessedPay> lsBackProcessedPay = 
                GetBackProcessedTempSyncRecordsByCompany(drCompany.lngWPKCompany);

            // The helper takes the tax period before the pay frequency, which is the reverse of
            // this method's parameter order.
            List<PayDto> lsCompanyPayDto = GetCompanyPaymentsPendingUpload(lngPKCompany 
                , lngTaxWm, lngFKLUPayFrequency); 

            return new CustomerPaymentsDto(strCustomerId, drCompany.strID, 
                lsCompanyPayDto, lsBackProcessedPay);
        }

        /// <summary>
        /// Builds payslip DTO for an employee
        /// </summary>
        /// <param name="strCustomerId"></param>
        /// <param name="strCompanyId"></param>
        /// <param name="lngPKEmployee"></param>
        /// <param name="lngFKLUPayFrequency"></param>
        /// <param name="lngTaxWm"></param>
        /// <returns></returns>
        public CustomerPaymentsDto BuildEmployeePayDtoPayload(string strCustomerId, string strCompanyId, int lngPKEmployee,
            int lngFKLUPayFrequency, int lngTaxWm)
        { 
            // Same range rules as the company build, with the company id also required because no
            // company row is read here.
            if (string.IsNullOrEmpty(strCustomerId) 
                || string.IsNullOrEmpty(strCompanyId) 
                || lngPKEmployee <= 0
                || lngFKLUPayFrequency < 0
                || lngTaxWm <= 0 
                || lngTaxWm > 56)
                throw new ArgumentNullException();

            // Employee payloads always carry an empty back-processed list; only the company path
            // reads temp sync rows.
            List<BackProcessedPay> lsBackProcessedPay = 
                new List<BackProcessedPay>();

            List<PayDto> lsCompanyPayDto = GetEmployeePaymentsPendingUpload(lngPKEmployee 
                , lngTaxWm, lngFKLUPayFrequency); 

            return new CustomerPaymentsDto(strCustomerId, strCompanyId, 
                lsCompanyPayDto, lsBackProcessedPay);
        }

        /// <summary>
        /// Sends a job to the API and creates a new Portal Job linked to the Portal Transaction
        /// Executes all checks and logic required prior to creating a job, returns result.
        /// </summary>
        /// <param name="objCustomerPaymentsDto"></param>
        /// <param name="objPortalSyncSelection"></param>
        /// <param name="lsBLLMessage"></param>
        /// <returns></returns>
        public bool ExecutePayslipSubmission(CustomerPaymentsDto objCustomerPaymentsDto, 
            clsPortalSyncSelection objPortalSyncSelection, 
            ref List<clsBLLMessage> lsBLLMessage)
        {
            // The transaction is recorded as a CompanyPayslips transaction.
            string strTransactionType = PortalTransactionType.CompanyPayslips.ToString();
            clsPortalTransaction objBllPortalTransaction = new clsPortalTransaction();
            int lngPKPortalTransaction = 0; 
            
            // These must be set before GetPendingJob runs, because it reads
            // _objPortalSyncSelection rather than taking arguments.
            _objCustomerPaymentsDto = objCustomerPaymentsDto;
            _objPortalSyncSelection = objPortalSyncSelection;

            /* Check if there are any other running jobs of the same type for this company */
            dstPortalJob.tblPortalJobDataTable drPortalJobCriteria = GetPendingJob();
            // A null result means the job lookup returned false and does not block submission. Any
            // rows block it, and in that case no transaction is created.
            if (drPortalJobCriteria != null && drPortalJobCriteria.Any())
            {
                lsBLLMessage.Add(new clsBLLMessage("Job in progress", 
                    objPortalSyncSelection.strCompanyName, 
                    "Company has a job that has not yet completed. Please check status of job before proceeding.", 
                    clsEnum.enmMessageType.Error));
                return false;
            }

            // The transaction is created in Submitted status before the payload is checked, and
            // its key comes back by ref for later status updates. A failed create throws
            // InvalidOperationException outside the try, so it reaches the caller instead of
            // becoming a message.
            if (!objBllPortalTransaction.CreateNewTransactionInTalmevik("", strTransactionType, "", "",
                    objPortalSyncSelection.lngPKUser, objPortalSyncSelection.lngPKCompany, "",
                    PortalSubmissionStatus.Submitted, ref lngPKPortalTransaction, ref lsBLLMessage))
            {
                throw new InvalidOperationException();
            }

            // From here on, each failure path marks the transaction FailedOnSubmitted and returns
            // false.
            try
            {
                // Only the first company container's Payments count is tested. Indexing an empty
                // CompanyPayments list throws, and the catch below handles that.
                if (objCustomerPaymentsDto == null 
                || objCustomerPaymentsDto.CompanyPayments[0].Payments.Count == 0)
                {
                    objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.FailedOnSubmitted, lngPKPortalTransaction, 
                        ref lsBLLMessage);

                    lsBLLMessage.Add(new clsBLLMessage("No data found", 
                        objPortalSyncSelection.strCompanyName,
                        "No payslips to submit for this period",
                        clsEnum.enmMessageType.Error));
                    return false;
                }

                // Runs one local dependency query for each pay before anything is sent to the
                // portal.
                if (HasUnsyncedDependencies(objCustomerPaymentsDto))
                {
                    objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.FailedOnSubmitted, lngPKPortalTransaction, 
                        ref lsBLLMessage);

                    lsBLLMessage.Add(new clsBLLMessage("Records require synchronisation", 
                        objPortalSyncSelection.strCompanyName,
                        "There are records that require synchronisation before sending up payslips. Please run Company Synchronisation.",
                        clsEnum.enmMessageType.Error));
                    return false;
                }

                // The transaction key is passed on so the upload step can set the final status.
                return ExecutePayslipUploadJob(lngPKPortalTransaction, ref lsBLLMessage);
            }
            catch (Exception e)
            {
                // Any exception from the checks or the upload is reported as an error message
                // carrying only the exception text, and the transaction is marked failed.
                objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.FailedOnSubmitted, lngPKPortalTransaction, ref lsBLLMessage);

                lsBLLMessage.Add(new clsBLLMessage(e.Message, clsEnum.enmMessageType.Error));
                return false;
            }
        }

        /// <summary>
        /// Finds existing CompanyPayslips jobs for the selected company, tax period and pay
        /// frequency. The stored frequency is treated as a lookup key and converted to the
        /// PayFrequency enum before the query. Returns null when the query returns false; otherwise
        /// returns the filled table, which may be empty.
        /// </summary>
        private dstPortalJob.tblPortalJobDataTable GetPendingJob()
        {
            clsPortalJob objBllPortalJob = new clsPortalJob();
            dstPortalJob.tblPortalJobDataTable drPortalJobCriteria = new dstPortalJob.tblPortalJobDataTable();
            VALRAVAN.clsLUPayFrequency objBllLuPayFrequency = new VALRAVAN.clsLUPayFrequency();
            PayFrequency enmPayFrequency = new PayFrequency();
            objBllLuPayFrequency.GetEnumFromPK(ref enmPayFrequency, _objPortalSyncSelection.objPayPeriod.lngFKLUPayFrequency);

            // NotSet means the key did not resolve to an enum value, and the query cannot be made
            // without one.
            if (enmPayFrequency == PayFrequency.NotSet) throw new InvalidOperationException();

            if (!objBllPortalJob.GetRowsByCompanyAndEnumPayFrequencyAndTaxWM(
                PortalTransactionType.CompanyPayslips,
                _objPortalSyncSelection.lngPKCompany,
                _objPortalSyncSelection.objPayPeriod.lngTaxWM,
                (int)enmPayFrequency ,
                1, ref
                    drPortalJobCriteria))
            {
                return null;
            }

            return drPortalJobCriteria;
        }

        /// <summary>
        /// Submits the stored payload, turns the returned Job into a local portal job row linked to
        /// the transaction, saves it, and sets the transaction status. Each failure marks the
        /// transaction FailedOnSubmitted, adds a message and returns false.
        /// </summary>
        private bool ExecutePayslipUploadJob(int lngPKPortalTransaction, ref List<clsBLLMessage> lsBLLMessage)
        {
            clsPortalTransaction objBllPortalTransaction = new clsPortalTransaction();
            Job objJobModel = SubmitPaymentDto(
                _objCustomerPaymentsDto,
                _objPortalSyncSelection.lngPKUser,
                _objPortalSyncSelection.strCompanyId, ref lsBLLMessage);

            // A null Job means the web API call produced no job, so nothing is saved locally.
            if (objJobModel == null)
            {
                objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.FailedOnSubmitted,
                    lngPKPortalTransaction, ref lsBLLMessage);
                string strMessage2 = "An error was encountered submitting the job to the portal";
                lsBLLMessage.Add(new clsBLLMessage("Error creating job",
                    _objPortalSyncSelection.strCompanyName, strMessage2,
                    clsEnum.enmMessageType.Error));
                return false;
            }

            int lngFKLUPortalSubmissionStatus = 0;
            // The row links the portal job to the transaction and records the tax period and
            // frequency key. GetPendingJob later matches on these to block a second submission.
            var drPortalJobTemplate = PortalJobService.GetNewRowFromJob(
                objJobModel,
                lngPKPortalTransaction,
                _objPortalSyncSelection.objPayPeriod.lngTaxWM,
                _objPortalSyncSelection.objPayPeriod.lngFKLUPayFrequency
            );

            clsPortalJob objBllPortalJob = new clsPortalJob();
            // If this save fails, the portal has already accepted the job, yet the transaction is
            // still marked failed.
            if (!objBllPortalJob.SaveRow(drPortalJobTemplate, ref lngFKLUPortalSubmissionStatus, ref lsBLLMessage))
            {
                objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.FailedOnSubmitted,
                    lngPKPortalTransaction, ref lsBLLMessage);

                lsBLLMessage.Add(new clsBLLMessage("Error saving job to local DB",
                    clsEnum.enmMessageType.Error));
                lsBLLMessage.Add(new clsBLLMessage("Error saving job",
                    _objPortalSyncSelection.strCompanyName,
                    "Error saving job to local DB",
                    clsEnum.enmMessageType.Error));
                return false;
            }

            // Success leaves the transaction in Submitted status, since the portal finishes the
            // job later.
            objBllPortalTransaction.UpdateTransactionSubmissionStatus(PortalSubmissionStatus.Submitted, lngPKPortalTransaction, ref lsBLLMessage);

            // This Information message tells the caller the result is not known yet; only the
            // job's creation is confirmed.
            lsBLLMessage.Add(new clsBLLMessage("Job in progress",
                _objPortalSyncSelection.strCompanyName, "Job is in progress and awaiting a response from the portal",
                clsEnum.enmMessageType.Information));
            return true;
        }
        /// <summary>
        /// Returns the first row of the filled table and throws KeyNotFoundException when
        /// GetCompanyRow returns false.
        /// </summary>
        private dstCompany.tblCompanyRow GetCompany(int lngPKCompany)
        {
            clsCompany objClsCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtCompanyTable = new dstCompany.tblCompanyDataTable();

            if (!objClsCompany.GetCompanyRow(
                    lngPKCompany, ref dtCompanyTable))
            {
                throw new KeyNotFoundException();
            }
            return dtCompanyTable[0];
        }

        /// <summary>
        /// Selects the temp sync rows with operation BackProcessedPay for the given company W key
        /// and returns whatever rows the call places in the table.
        /// </summary>
        private dstTempSync.tblTempSyncDataTable GetTempSyncBackProcessedRowsByWFKCompany(int lngWFKCompany)
        {
            clsTempSync objBllTempSync = new VALRAVAN.clsTempSync();
            dstTempSync.tblTempSyncDataTable dtTempSyncTable = new dstTempSync.tblTempSyncDataTable();

            objBllTempSync.SelectRowsForEntityByOperationAndWPK(lngWFKCompany,
                TempSyncOperation.BackProcessedPay, ref dtTempSyncTable);
            return dtTempSyncTable;
        }
        /// <summary>
        /// Maps each back-processed temp sync row to one BackProcessedPay. No rows give an empty
        /// list, which the payload still carries.
        /// </summary>
        private List<BackProcessedPay> GetBackProcessedTempSyncRecordsByCompany(int lngWPKCompany)
        {
            dstTempSync.tblTempSyncDataTable dtTempSync = GetTempSyncBackProcessedRowsByWFKCompany(lngWPKCompany);

            List<BackProcessedPay> dtoPaySlips = new List<BackProcessedPay>();
            BackProcessedPay objBackProcessedPay;

            foreach (dstTempSync.tblTempSyncRow dr in dtTempSync.Rows)
            {
                objBackProcessedPay = new BackProcessedPay(dr);
                dtoPaySlips.Add(objBackProcessedPay);
            }

            return dtoPaySlips;
        }
        /// <summary>
        /// Loads pay view rows with status RequiresSubmission for the company and tax period. Here
        /// the frequency int is cast straight to PayFrequency, while GetPendingJob converts its
        /// value through the pay-frequency lookup. A false return gives an empty list.
        /// </summary>
        private List<PayDto> GetCompanyPaymentsPendingUpload(int lngPKCompany, int lngTaxWm, int lngFKLUPayFrequency)
        {
            List<PayDto> dtoPaySlips = new List<PayDto>();

            IPortalPay objBllPortalPay = _iBllFactory.CreatePortalPay();
            dstxPortalPay.vwPortalPayDataTable dtPayPendingUpload = new dstxPortalPay.vwPortalPayDataTable();

            if (!objBllPortalPay.GetPortalPayPendingUploadByCompanyAndTaxPeriod(
                    PortalRowStatus.RequiresSubmission, lngPKCompany, lngTaxWm, (PayFrequency)lngFKLUPayFrequency, ref dtPayPendingUpload))
            {
                return dtoPaySlips;
            }

            // Each view row becomes a PayDto and is then filled with its child rows before being
            // added.
            foreach (dstxPortalPay.vwPortalPayRow drPortalPay in dtPayPendingUpload.Rows)
            {
                PayDto objPayDto = new PayDto(drPortalPay);
                BuildPaymentDto(drPortalPay, ref objPayDto);
                dtoPaySlips.Add(objPayDto);
            }
            return dtoPaySlips;
        }
        /// <summary>
        /// Same as the company version but filtered by employee key; a false return gives an empty
        /// list.
        /// </summary>
        private List<PayDto> GetEmployeePaymentsPendingUpload(int lngPKEmployee, int lngTaxWm, int lngFKLUPayFrequency)
        {
            List<PayDto> dtoPaySlips = new List<PayDto>();

            IPortalPay objBllPortalPay = _iBllFactory.CreatePortalPay();
            dstxPortalPay.vwPortalPayDataTable dtPayPendingUpload = new dstxPortalPay.vwPortalPayDataTable();

            if (!objBllPortalPay.GetPortalPayPendingUploadByEmployeeAndTaxPeriod(
                    PortalRowStatus.RequiresSubmission, lngPKEmployee, lngTaxWm, (PayFrequency)lngFKLUPayFrequency, ref dtPayPendingUpload))
            {
                return dtoPaySlips;
            }

            foreach (dstxPortalPay.vwPortalPayRow drPortalPay in dtPayPendingUpload.Rows)
            {
                PayDto objPayDto = new PayDto(drPortalPay);
                BuildPaymentDto(drPortalPay, ref objPayDto);
                dtoPaySlips.Add(objPayDto);
            }
            return dtoPaySlips;
        }

        /// <summary>
        /// Uses the view row's lngPKPay as the key for ten child queries, one per child type. For
        /// example, 50 pending pays mean 500 child lookups.
        /// </summary>
        private void BuildPaymentDto(dstxPortalPay.vwPortalPayRow drPortalPay, ref PayDto objPayDto)
        {

            int lngFKPay = drPortalPay.lngPKPay;

            /* Build addition-deduction payload */
            BuildPayAdditionDeductionDtoPayload(lngFKPay, ref objPayDto);
            /* Build AEO payload */
            BuildPayAEODtoPayload(lngFKPay, ref objPayDto);
            /* Build holiday payload */
            BuildPayHolidayDtoPayload(lngFKPay, ref objPayDto);
            /* Build NI payload */
            BuildPayNIDtoPayload(lngFKPay, ref objPayDto);
            /* Build pension fund payload */
            BuildPayPensionFundDtoPayload(lngFKPay, ref objPayDto);
            /* Build SAP payload */
            BuildPaySAPDtoPayload(lngFKPay, ref objPayDto);
            /* Build Shared Parental Leave payload */
            BuildPaySharedPLDtoPayload(lngFKPay, ref objPayDto);
            /* Build Sick payload */
            BuildPaySickDtoPayload(lngFKPay, ref objPayDto);
            /* Build SMP payload */
            BuildPaySMPDtoPayload(lngFKPay, ref objPayDto);
            /* Build SPP payload */
            BuildPaySPPDtoPayload(lngFKPay, ref objPayDto);
        }



        /// <summary>
        /// Returns the portal pay view row for the key and throws KeyNotFoundException with "Pay
        /// not found" when the BLL returns null.
        /// </summary>
        public dstxPortalPay.vwPortalPayRow FindPay(int lngPKPay)
        {
            IPortalPay objBllPortalPayAdditionDeduction = _iBllFactory.CreatePortalPay();
            dstxPortalPay.vwPortalPayRow drPayBll = objBllPortalPayAdditionDeduction.GetPortalPayRow(lngPKPay);
            if (drPayBll == null) throw new KeyNotFoundException("Pay not found");
            return drPayBll;
        }
        /// <summary>
        /// Gets this pay's addition/deduction rows from the BLL. A null or empty result leaves
        /// objPayDto unchanged; otherwise each row is appended through AddPayAdditionDeduction.
        /// </summary>
        public void BuildPayAdditionDeductionDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPayAdditionDeduction objBllPortalPayAdditionDeduction = _iBllFactory.CreatePortalPayAdditionDeduction();
            var dtPayAdditionDeductionBll = objBllPortalPayAdditionDeduction.GetPortalPayAdditionDeductionRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPayAdditionDeductionBll == null || dtPayAdditionDeductionBll.Any() == false) return;

            foreach (dstxPortalPayAdditionDeduction.vwPortalPayAdditionDeductionRow drPayAdditionDeductionBll in dtPayAdditionDeductionBll.Rows)
            {
                objPayDto.AddPayAdditionDeduction(drPayAdditionDeductionBll);
            }
        }
        /// <summary>
        /// Same pattern for AEO rows: nothing is added when the result is null or empty, and each
        /// row otherwise goes through AddPayAEO.
        /// </summary>
        public void BuildPayAEODtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPayAEO objBllPortalPayAEO = _iBllFactory.CreatePortalPayAEO();
            var dtPayAEOBll = objBllPortalPayAEO.GetPortalPayAEORowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPayAEOBll == null || dtPayAEOBll.Any() == false) return;

            foreach (dstxPortalPayAEO.vwPortalPayAEORow drPayAEOBll in dtPayAEOBll.Rows)
            {
                objPayDto.AddPayAEO(drPayAEOBll);
            }
        }
        /// <summary>
        /// Same pattern for holiday rows, appended one by one with AddPayHoliday.
        /// </summary>
        public void BuildPayHolidayDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPayHoliday objBllPortalPayHoliday = _iBllFactory.CreatePortalPayHoliday();
            var dtPayHolidayBll = objBllPortalPayHoliday.GetPortalPayHolidayRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPayHolidayBll == null || dtPayHolidayBll.Any() == false) return;

            foreach (dstxPortalPayHoliday.vwPortalPayHolidayRow drPayHolidayBll in dtPayHolidayBll.Rows)
            {
                objPayDto.AddPayHoliday(drPayHolidayBll);
            }
        }
        /// <summary>
        /// Same pattern for NI rows, appended with AddPayNI; a null or empty result returns early.
        /// </summary>
        public void BuildPayNIDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPayNI objBllPortalPayNI = _iBllFactory.CreatePortalPayNI();
            var dtPayNIBll = objBllPortalPayNI.GetPortalPayNIRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPayNIBll == null || dtPayNIBll.Any() == false) return;

            foreach (dstxPortalPayNI.vwPortalPayNIRow drPayNIBll in dtPayNIBll.Rows)
            {
                objPayDto.AddPayNI(drPayNIBll);
            }
        }
        /// <summary>
        /// Same pattern for pension fund rows, appended with AddPayPensionFund.
        /// </summary>
        public void BuildPayPensionFundDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPayPensionFund objBllPortalPayPensionFund = _iBllFactory.CreatePortalPayPensionFund();
            var dtPayPensionFundBll =
                objBllPortalPayPensionFund.GetPortalPayPensionFundRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPayPensionFundBll == null || dtPayPensionFundBll.Any() == false) return;

            foreach (dstxPortalPayPensionFund.vwPortalPayPensionFundRow drPayPensionFundBll in dtPayPensionFundBll.Rows)
            {
                objPayDto.AddPayPensionFund(drPayPensionFundBll);
            }
        }
        /// <summary>
        /// Same pattern for SAP rows, appended with AddPaySAP.
        /// </summary>
        public void BuildPaySAPDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPaySAP objBllPortalPaySAP = _iBllFactory.CreatePortalPaySAP();
            var dtPaySAPBll = objBllPortalPaySAP.GetPortalPaySAPRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPaySAPBll == null || dtPaySAPBll.Any() == false) return;

            foreach (dstxPortalPaySAP.vwPortalPaySAPRow drPaySAPBll in dtPaySAPBll.Rows)
            {
                objPayDto.AddPaySAP(drPaySAPBll);
            }
        }
        /// <summary>
        /// Same pattern for shared parental leave rows, appended with AddPaySharedPL.
        /// </summary>
        public void BuildPaySharedPLDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPaySharedPL objBllPortalPaySharedPL = _iBllFactory.CreatePortalPaySharedPL();
            var dtPaySharedPLBll = objBllPortalPaySharedPL.GetPortalPaySharedPLRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPaySharedPLBll == null || dtPaySharedPLBll.Any() == false) return;

            foreach (dstxPortalPaySharedPL.vwPortalPaySharedPLRow drPaySharedPLBll in dtPaySharedPLBll.Rows)
            {
                objPayDto.AddPaySharedPL(drPaySharedPLBll);
            }
        }
        /// <summary>
        /// Same pattern for sick rows, appended with AddPaySick.
        /// </summary>
        public void BuildPaySickDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPaySick objBllPortalPaySick = _iBllFactory.CreatePortalPaySick();
            var dtPaySickBll = objBllPortalPaySick.GetPortalPaySickRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPaySickBll == null || dtPaySickBll.Any() == false) return;

            foreach (dstxPortalPaySick.vwPortalPaySickRow drPaySickBll in dtPaySickBll.Rows)
            {
                objPayDto.AddPaySick(drPaySickBll);
            }
        }
        /// <summary>
        /// Same pattern for SMP rows, appended with AddPaySMP.
        /// </summary>
        public void BuildPaySMPDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPaySMP objBllPortalPaySMP = _iBllFactory.CreatePortalPaySMP();
            var dtPaySMPBll = objBllPortalPaySMP.GetPortalPaySMPRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPaySMPBll == null || dtPaySMPBll.Any() == false) return;

            foreach (dstxPortalPaySMP.vwPortalPaySMPRow drPaySMPBll in dtPaySMPBll.Rows)
            {
                objPayDto.AddPaySMP(drPaySMPBll);
            }
        }
        /// <summary>
        /// Same pattern for SPP rows, appended with AddPaySPP; this is the last child type
        /// BuildPaymentDto fills.
        /// </summary>
        public void BuildPaySPPDtoPayload(int lngFKPay, ref PayDto objPayDto)
        {
            IPortalPaySPP objBllPortalPaySPP = _iBllFactory.CreatePortalPaySPP();
            var dtPaySPPBll = objBllPortalPaySPP.GetPortalPaySPPRowsPendingUploadByPayWhereNotDoNothing(lngFKPay);

            if (dtPaySPPBll == null || dtPaySPPBll.Any() == false) return;

            foreach (dstxPortalPaySPP.vwPortalPaySPPRow drPaySPPBll in dtPaySPPBll.Rows)
            {
                objPayDto.AddPaySPP(drPaySPPBll);
            }
        }

        /// <summary>
        /// Posts the company payload and returns the Job the web client gives back, which is null
        /// on failure, as ExecutePayslipUploadJob expects. A null DTO, or one with no company
        /// containers, throws ArgumentNullException before any request is made.
        /// </summary>
        public Job SubmitPaymentDto(
            CustomerPaymentsDto objCustomerPaymentDto,int lngPkUser, string strCompanyId, ref  List<clsBLLMessage> lsMessage)
        {
            
            if (objCustomerPaymentDto == null) throw new ArgumentNullException();
            if (objCustomerPaymentDto.CompanyPayments == null || objCustomerPaymentDto.CompanyPayments.Any() == false)
                throw new ArgumentNullException("objCustomerPaymentDto", "No companies to submit");

            // For a company id of ABC the path becomes the API base followed by
            // "companies/ABC/employees/payslips".
            string actionUri = clsWebApi.GetAPI2URI() + 
                "companies/" + strCompanyId + "/employees/payslips";

            WebApiClient webApiClient = new WebApiClient(Action.Create,  actionUri);

            Job jobResult = webApiClient.SubmitObjectToPortal(
                objCustomerPaymentDto,
                lngPkUser, ref lsMessage);

            return jobResult;
        }

        /// <summary>
        /// Posts an employee payload and returns the portal's save results parsed from JSON, ready
        /// for SaveResults. The strCustomerId argument fills the employees segment of the path. A
        /// null DTO or one with no company containers throws ArgumentNullException.
        /// </summary>
        public CustomerPaymentSaveResultDto SubmitEmployeePaymentDto(
            CustomerPaymentsDto objCustomerPaymentDto, int lngPkUser, string strCustomerId, ref  List<clsBLLMessage> lsMessage)
        {
            
            if (objCustomerPaymentDto == null) throw new ArgumentNullException();
            if (objCustomerPaymentDto.CompanyPayments == null || objCustomerPaymentDto.CompanyPayments.Any() == false)
                throw new ArgumentNullException("objCustomerPaymentDto", "No employee P45 to submit");

            string actionUri = clsWebApi.GetAPI2URI() + 
                 "employees/" + strCustomerId + "/payslips";

            WebApiClient webApiClient = new WebApiClient(Action.Create,  actionUri);

            string strJsonResult = webApiClient.SubmitObjectReturnJsonString(
                objCustomerPaymentDto,
                lngPkUser, ref lsMessage);

            // A null response adds an error message and returns null, so callers must check the
            // result before passing it to SaveResults.
            if (strJsonResult == null)
            {
                lsMessage.Add(new clsBLLMessage("Error", "", "No results found", clsEnum.enmMessageType.Error));
                return null;
            }

            // The JSON text is mapped onto CustomerPaymentSaveResultDto by Newtonsoft.Json.
            CustomerPaymentSaveResultDto objCustomerPaymentSaveResults =
                JsonConvert.DeserializeObject<CustomerPaymentSaveResultDto>(strJsonResult);

            return objCustomerPaymentSaveResults;
        }
        /// <summary>
        /// Applies the portal's results to local data and returns how many pays were updated. For
        /// example, three results with one Error and two successful updates return 2, and add one
        /// error message.
        /// </summary>
        public int SaveResults(CustomerPaymentSaveResultDto objCustomerPaymentSaveResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            int lngUpdatedCount = 0;
            clsPortalPay objBllPortalPay;

            foreach (var objCompanyPaymentSaveResult in objCustomerPaymentSaveResults.CompanyResults)
            {
                // Back-processed entries are deleted before the pay results are checked, so the
                // deletion still happens for a company with no pay results.
                if (objCompanyPaymentSaveResult.BackprocessedPayResults != null && objCompanyPaymentSaveResult.BackprocessedPayResults.Any())
                    _iTempSyncService.DeleteBackProcessedPayments(objCompanyPaymentSaveResult.BackprocessedPayResults);

                /* Save payment results */
                if (objCompanyPaymentSaveResult.SavePayResults == null ||
                    objCompanyPaymentSaveResult.SavePayResults.Any() == false)
                    continue;
                
                foreach (var objSaveResultDto in objCompanyPaymentSaveResult.SavePayResults)
                {
                    // Error results only add a message naming the pay's strId; the local row is
                    // not updated.
                    if (objSaveResultDto.enmStatus == RecordStatus.Error)
                    {
                        lsBLLMessage.Add(new clsBLLMessage("Upload Error", "Pay", "Error uploading pay. Id: " +
                                                                                             objSaveResultDto.strId + ".",
                            clsEnum.enmMessageType.Error));
                    }
                    else
                    {
                        // Non-error results update the local pay with the portal's W key, and only
                        // successful updates are counted.
                        objBllPortalPay = new clsPortalPay();
                        if (objBllPortalPay.UpdatePayWPK(objSaveResultDto, ref lsBLLMessage))
                        {
                            lngUpdatedCount++;
                        }
                    }
                }
            }

            return lngUpdatedCount;
        }

        /// <summary>
        /// Returns true at the first pay, in any company container, whose dependency rows show
        /// something not yet synchronised. A pay whose dependency lookup returns false is skipped,
        /// and a null DTO throws ArgumentNullException.
        /// </summary>
        public bool HasUnsyncedDependencies(CustomerPaymentsDto objCustomerPaymentsDto)
        {
            if (objCustomerPaymentsDto == null)
            {
                throw new ArgumentNullException();
            }

            // One table is reused for every pay's lookup rather than created per pay.
            dstxPayDependencyBystrID.spxSelectPayDependancybystrIDDataTable dtPayDependencyBystrID =
           new dstxPayDependencyBystrID.spxSelectPayDependancybystrIDDataTable();

            clsPay objClsPay = new clsPay();

            foreach (var companyPayContainer in objCustomerPaymentsDto.CompanyPayments)
            {
                foreach (var pay in companyPayContainer.Payments)
                {
                    if (!objClsPay.GetPayDependencybystrID(pay.strId, ref dtPayDependencyBystrID))
                    {
                        continue;
                    }
                    if (pay.HasUnsyncedDependency(dtPayDependencyBystrID)) return true;
                }
            }
            return false;
        }


        /// <summary>
        /// Asks the portal to recall a company's payslips for one period and returns the Job it
        /// creates. An empty company id, or a tax year of 1000 or less, throws
        /// ArgumentNullException.
        /// </summary>
        public Job RecallPayslipsForCompany(string strCompanyId, int lngenmPayFrequency,
            int lngTaxWM, int lngTaxYear, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (strCompanyId == "" || lngTaxYear <= 1000) throw new ArgumentNullException();

            // Frequency 3 and period 12 give "?payFrequency=3&taxPeriod=12&taxYear=" followed by
            // the tax year.
            string strParameters = "?payFrequency=" + lngenmPayFrequency +
                                        "&taxPeriod=" + lngTaxWM +
                                        "&taxYear=" + lngTaxYear;

            string actionUri = clsWebApi.GetAPI2URI() +
                                    "companies/" + strCompanyId + "/payslips/recall" + strParameters;

            // The recall is sent as a Delete action with an empty string as the body.
            WebApiClient objApiClient = new WebApiClient(Action.Delete, actionUri);

            Job jobResult = objApiClient.SubmitObjectToPortal(
                "",
                lngPkUser, ref lsMessage);

            return jobResult;
        }

        /// <summary>
        /// Recalls one employee's payslips for a period. The portal's reply is parsed as a single
        /// JSON string and reported as an Information message, or as an error if no reply comes
        /// back.
        /// </summary>
        public void RecallPayslipsForEmployee(string strEmployeeId, int lngenmPayFrequency,
            int lngTaxWM, int lngTaxYear, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (strEmployeeId == "" || lngTaxYear <= 1000) throw new ArgumentNullException();

            string strParameters = "?payFrequency=" + lngenmPayFrequency +
                                        "&taxPeriod=" + lngTaxWM +
                                        "&taxYear=" + lngTaxYear;

            string actionUri = clsWebApi.GetAPI2URI() +
                                    "employees/" + strEmployeeId + "/payslips/recall" + strParameters;

            WebApiClient objApiClient = new WebApiClient(Action.Delete, actionUri);

            string strResultJson = objApiClient.SubmitObjectReturnJsonString(
                "",
                lngPkUser, ref lsMessage);

            if (strResultJson == null)
            {
                lsMessage.Add(new clsBLLMessage("Error", "", "No results found", clsEnum.enmMessageType.Error));
                return;
            }

            // The reply must be a JSON string literal for this parse into string to succeed.
            string strResult = JsonConvert.DeserializeObject<string>(
                strResultJson);

            lsMessage.Add(new clsBLLMessage("Job complete", "", strResult, clsEnum.enmMessageType.Information));
        }

        /// <summary>
        /// Sets the company's local pay rows for the period back to RequiresSubmission, so the next
        /// company build picks them up again. It takes the company W key, while the build methods
        /// take the local company key. A failed update adds a message of type Information.
        /// </summary>
        public void ResetCompanyPayslipsStatusToRequiringSubmission(int lngWPKCompany, int lngenmPayFrequency, int lngTaxWM, ref List<clsBLLMessage> lsMessage)
        {
            clsPortalPay objBllPortalPay = new clsPortalPay();

            if (!objBllPortalPay.UpdateRowStatusByCompanyAndTaxPeriod(PortalRowStatus.RequiresSubmission, lngWPKCompany, lngTaxWM, (PayFrequency)lngenmPayFrequency))
            {
                lsMessage.Add(new clsBLLMessage(
                    "Error updating local pay status",
                    clsEnum.enmMessageType.Information));
            }
        }

        /// <summary>
        /// Employee equivalent of the company reset, keyed by the employee W key; a failed update
        /// adds an Information-type message.
        /// </summary>
        public void ResetEmployeePayslipStatusToRequiringSubmission(int lngWPKEmployee, int lngenmPayFrequency, int lngTaxWM, ref List<clsBLLMessage> lsMessage)
        {
            clsPortalPay objBllPortalPay = new clsPortalPay();

            if (!objBllPortalPay.UpdateRowStatusByEmployeeAndTaxPeriod(PortalRowStatus.RequiresSubmission, lngWPKEmployee, lngTaxWM, (PayFrequency)lngenmPayFrequency))
            {
                lsMessage.Add(new clsBLLMessage(
                    "Error updating local pay status",
                    clsEnum.enmMessageType.Information));
            }
        }
    }
}
