/*
 * Sends a company's or one employee's unsent pay data for a tax period to the portal web API, and
 * reports results through a message list passed by reference. The public entry points load NotSent
 * pay rows and pass them to one of two uploads. The direct upload stores the returned web keys at
 * once. The job upload returns a portal job, which ProcessPayslipUploadJob finishes later. When
 * there is data, both uploads first submit the company's back-processed records and stop if that
 * fails. The rest of the file marks employees as leavers, chains the create and update calls for
 * remaining company and employee entities, and loads pending beneficiary rows into a combined
 * entity object.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Web;

namespace CyteFen.Complex
{
    public partial class Sync
    {
        /// <summary>
        /// Upload payslips to portal.
        /// </summary>
        public bool UploadPayslipsToPortalByCompanyForTaxPeriod(int intFKCompany, int intWFKCompany, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            // Starts true, so finding no rows counts as success and is reported only as a
            // Validation message.
            bool blnResult = true;
            System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayComplete> lsPayComplex = new List<VALRAVAN.Classes.WebAPI.Complex.PayComplete>();
            // Only rows in NotSent status for this company, period and frequency are loaded. A
            // false return takes the else branch whether the cause was no data or a failed load.
            if (this.GetComplexPayUploadByCompanyAndTaxPeriod(intFKCompany, intTaxPeriod, enmPayFrequency, GalneRen.Portal.Enums.PortalRowStatus.NotSent, ref lsPayComplex))
            {
                blnResult = this.UploadPayslips(intWFKCompany, vlngFKSoftwareSubmittingUser, intTaxPeriod, enmPayFrequency, lsPayComplex, ref rlsMessages);
            }
            else
            {
                // The "nothing to submit" notice is added only while the list holds no Error
                // message, so any error already logged, by this call or an earlier one, is not
                // joined by a misleading notice.
                if (rlsMessages.Where(m => m.MessageType == VALRAVAN.clsEnum.enmMessageType.Error).Count() == 0)
                    rlsMessages.Add(new VALRAVAN.clsBLLMessage("No payslips to submit for tax period period " + intTaxPeriod + ".", VALRAVAN.clsEnum.enmMessageType.Validation));
            }

            return blnResult;

        }

        /// <summary>
        /// Upload payslips to portal by employee.
        /// </summary>
        public bool UploadPayslipsToPortalByEmployeeForTaxPeriod(int intFKEmployee, int intWFKCompany, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;
            System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayComplete> lsPayComplex = new List<VALRAVAN.Classes.WebAPI.Complex.PayComplete>();
            // Same flow as the company version but keyed by employee, and its notice does not name
            // the period.
            if (this.GetComplexPayUploadByEmployeeAndTaxPeriod(intFKEmployee, intTaxPeriod, enmPayFrequency, GalneRen.Portal.Enums.PortalRowStatus.NotSent, ref lsPayComplex))
            {
                blnResult = this.UploadPayslips(intWFKCompany, vlngFKSoftwareSubmittingUser, intTaxPeriod, enmPayFrequency, lsPayComplex, ref rlsMessages);
            }
            else
            {
                if (rlsMessages.Where(m => m.MessageType == VALRAVAN.clsEnum.enmMessageType.Error).Count() == 0)
                    rlsMessages.Add(new VALRAVAN.clsBLLMessage("No payslips to submit for this period.", VALRAVAN.clsEnum.enmMessageType.Validation));
            }

            return blnResult;

        }

        /// <summary>
        /// Upload payslips to portal by employee.
        /// </summary>
        public CyteFen.Models.Job UploadPayslipsToPortalByEmployeeForTaxPeriodJob(int intFKEmployee, int intWFKCompany, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            // Starts as a new empty Job. When no rows are found the caller gets this non-null
            // empty job, while null comes only from failures inside UploadPayslipsJob.
            CyteFen.Models.Job objJob = new Models.Job();
            System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayComplete> lsPayComplex = new List<VALRAVAN.Classes.WebAPI.Complex.PayComplete>();
            if (this.GetComplexPayUploadByEmployeeAndTaxPeriod(intFKEmployee, intTaxPeriod, enmPayFrequency, GalneRen.Portal.Enums.PortalRowStatus.NotSent, ref lsPayComplex))
            {
                // The result can be null here, after a failed back-processed submission or a
                // failed or non-SUCCESS portal call.
                objJob = this.UploadPayslipsJob(intWFKCompany, vlngFKSoftwareSubmittingUser, intTaxPeriod, enmPayFrequency, lsPayComplex, ref rlsMessages);
            }
            else
            {
                if (rlsMessages.Where(m => m.MessageType == VALRAVAN.clsEnum.enmMessageType.Error).Count() == 0)
                    rlsMessages.Add(new VALRAVAN.clsBLLMessage("No payslips to submit for this period.", VALRAVAN.clsEnum.enmMessageType.Validation));
            }

            return objJob;

        }

        /// <summary>
        /// Upload payslips to portal.
        /// </summary>
        private bool UploadPayslips(int intWFKCompany, int vlngFKSoftwareSubmittingUser, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayComplete> lsPayComplex, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            // Stays true for an empty list: nothing is sent and no message is added.
            bool blnResult = true;
            string strPortalResponse = "";
            string strJsonResponse = "";
            //construct api url
            string strApiURI = CyteFen.clsWebApi.GetAPIURI() + "PaymentsComplete/" + "Company/" + intWFKCompany;

            if (lsPayComplex.Count > 0)
            {
                //convert enum to recognisable string
                string strPayFrequency =
                    GalneRen.Payroll.EnumConversion.clsEnumConversion.GetIncrementNameFromPayFrequencyEnum(enmPayFrequency);

                // Back-processed records must reach the portal before payslips. If that submission
                // fails, the method returns false before any payslip is sent.
                if (!this.SubmitBackProcessedRecordsToPortalByWFKCompany(intWFKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                {
                    rlsMessages.Add(new VALRAVAN.clsBLLMessage("Upload error", "", "Error uploading backprocessed records, unable to proceed with upload of payslips.", VALRAVAN.clsEnum.enmMessageType.Error));
                    return false;
                }


                // On success, strPortalResponse holds the response body and strJsonResponse holds
                // the status word that is tested below.
                if(CyteFen.clsWebApi.SubmitObjectToPortal(lsPayComplex, vlngFKSoftwareSubmittingUser, strApiURI, GalneRen.WebResponse.Enums.Action.Insert, ref strPortalResponse, ref strJsonResponse, ref rlsMessages))
                {

                   

                    // The body is read as a list of PayCompleteResult. UpdateWebPrimaryKeys writes
                    // the portal keys back to local records and returns how many it updated, and
                    // that count goes into the message.
                    System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult> lsPortalPayCompleteResult = (System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult>)Newtonsoft.Json.JsonConvert.DeserializeObject<System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult>>(strPortalResponse);

                    //update parent record of payroll complex object
                    int intRecordsUploaded = this.UpdateWebPrimaryKeys(lsPortalPayCompleteResult, ref rlsMessages);

                    // Only the exact word "SUCCESS" counts. Any other status still has its keys
                    // written back above, but it returns false and adds no message. With one
                    // record the message uses the singular, as in "<frequency> 5:  1 payslip
                    // uploaded successfully."
                    if (strJsonResponse != "SUCCESS")
                        blnResult = false;
                    else
                        //success message..
                        rlsMessages.Add(new VALRAVAN.clsBLLMessage(strPayFrequency + " " + intTaxPeriod + ":  " + intRecordsUploaded + (intRecordsUploaded == 1 ? " payslip " : " payslips ") + "uploaded successfully.", VALRAVAN.clsEnum.enmMessageType.Validation));

                }
                else
                {
                    // The portal call failed, so no keys are written back.
                    blnResult = false;
                }
            }

            return blnResult;
        }

        /// <summary>
        /// Upload payslips to portal.
        /// </summary>
        private CyteFen.Models.Job UploadPayslipsJob(int intWFKCompany, int vlngFKSoftwareSubmittingUser, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayComplete> lsPayComplex, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            // Job variant: it posts to the "Companies/{id}/Payments" route, and its response
            // describes a portal job instead of per-payslip results.
            string strPortalResponse = "";
            string strJsonResponse = "";
            // An empty input list skips the upload and returns this empty, non-null job.
            CyteFen.Models.Job objJob = new Models.Job();
            //construct api url
            string strApiURI = CyteFen.clsWebApi.GetAPIURI() + "Companies/" + intWFKCompany + "/Payments";

            if (lsPayComplex.Count > 0)
            {
                if (!this.SubmitBackProcessedRecordsToPortalByWFKCompany(intWFKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                {
                    rlsMessages.Add(new VALRAVAN.clsBLLMessage("Upload error", "", "Error uploading backprocessed records, unable to proceed with upload of payslips.", VALRAVAN.clsEnum.enmMessageType.Error));
                    // Signals failure with null, not false, so callers must null-check the job
                    // before using it.
                    return null;
                }


                if (CyteFen.clsWebApi.SubmitObjectToPortal(lsPayComplex, vlngFKSoftwareSubmittingUser, strApiURI, GalneRen.WebResponse.Enums.Action.Insert, ref strPortalResponse, ref strJsonResponse, ref rlsMessages))
                {
                    // The job's results are not applied here; they are read later from the job's
                    // strData by ProcessPayslipUploadJob.
                    objJob = (CyteFen.Models.Job)Newtonsoft.Json.JsonConvert.DeserializeObject<CyteFen.Models.Job>(strPortalResponse);

                    // A non-SUCCESS status throws away the job that was just read and returns
                    // null.
                    if (strJsonResponse != "SUCCESS")
                        return null;

                }
                else
                {
                    return null;
                }
            }

            return objJob;
        }

        /// <summary>
        /// Finishes a payslip upload job. A CompleteFailed or CompleteError status routes to
        /// clsJob.ProcessPortalJobErrors. Otherwise strData is read as a JSON list of
        /// PayCompleteResult and the keys are applied as in the direct upload. The local job record
        /// is then updated in both cases.
        /// </summary>
        public void ProcessPayslipUploadJob(CyteFen.Models.Job objJob, int intTaxPeriod, GalneRen.Payroll.Enums.PayFrequency enmPayFrequency, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            // Job statuses are held as long values, so the enum is cast before comparing.
            if (objJob.lngenmJobStatus == (long)CyteFen.Enums.enmJobStatus.CompleteFailed || objJob.lngenmJobStatus == (long)CyteFen.Enums.enmJobStatus.CompleteError)
            {
                clsJob.ProcessPortalJobErrors(objJob, ref rlsMessages);
            }
            else
            {
                //convert json response to list or error message
                System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult> lsPayCompleteResult = (System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult>)Newtonsoft.Json.JsonConvert.DeserializeObject<System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.PayCompleteResult>>(objJob.strData);

                // An empty result list returns here, which also skips UpdateLocalJob at the end,
                // so the local job record is left unchanged.
                if (lsPayCompleteResult.Any() == false)
                    return;

                //update local records
                //update parent record of payroll complex object
                int intRecordsUploaded = this.UpdateWebPrimaryKeys(lsPayCompleteResult, ref rlsMessages);

                // The frequency name is looked up only for the message text.
                string strPayFrequency = GalneRen.Payroll.EnumConversion.clsEnumConversion.GetIncrementNameFromPayFrequencyEnum(enmPayFrequency);

                rlsMessages.Add(new VALRAVAN.clsBLLMessage("Job complete", "", strPayFrequency + " " + intTaxPeriod + ":  " + intRecordsUploaded + (intRecordsUploaded == 1 ? " payslip " : " payslips ") + "uploaded successfully.", VALRAVAN.clsEnum.enmMessageType.Validation));
            }

            // Runs after the error handling and after a successful key update, so the local copy
            // matches the job returned by the portal.
            clsJob.UpdateLocalJob(objJob, ref rlsMessages);
        }

        /// <summary>
        /// Posts the leaver list with the Update action and turns the portal's status word into
        /// messages. The result is false on transport failure, FAILED or PARTIAL.
        /// </summary>
        public bool SetEmployeeToLeaverOnPortal(System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Complex.EmployeeLeaver> lsEmployeeLeaver, int intFKUser, ref List<VALRAVAN.clsBLLMessage> rlsMessage)
        {
            bool blnResult = true;
            string strPortalResponse = "";
            string strJsonResponse = "";
            //construct api url
            string strApiURI = CyteFen.clsWebApi.GetAPIURI() + "/Employee/SetEmployeeToLeaver";

            if (CyteFen.clsWebApi.SubmitObjectToPortal(lsEmployeeLeaver, intFKUser, strApiURI, GalneRen.WebResponse.Enums.Action.Update, ref strPortalResponse, ref strJsonResponse, ref rlsMessage))
            {
                //deserialise result message from webapi
                VALRAVAN.Classes.WebAPI.Responses.clsResultResponse objResultResponse = (VALRAVAN.Classes.WebAPI.Responses.clsResultResponse)Newtonsoft.Json.JsonConvert.DeserializeObject<VALRAVAN.Classes.WebAPI.Responses.clsResultResponse>(strPortalResponse);

                // FAILED reports only the first entry's message, as an Error, so lsResult must
                // hold at least one entry in this case.
                if (strJsonResponse == "FAILED")
                {
                    rlsMessage.Add(new VALRAVAN.clsBLLMessage("P45 Upload Error", "", objResultResponse.lsResult[0].strMessage, VALRAVAN.clsEnum.enmMessageType.Error));
                    blnResult = false;
                }
                else if (strJsonResponse == "PARTIAL")
                {
                    // PARTIAL adds a Warning for each Failed record, and the result is false even
                    // though some employees were updated.
                    foreach (VALRAVAN.Classes.WebAPI.Responses.clsResult objResult in objResultResponse.lsResult)
                    {
                        if (objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Failed)
                            rlsMessage.Add(new VALRAVAN.clsBLLMessage("P45 Upload Error", "", objResult.strMessage, VALRAVAN.clsEnum.enmMessageType.Warning));
                    }

                    blnResult = false;
                }
                else if (strJsonResponse == "SUCCESS")
                {
                    // The count in the success message comes from the input list, not from the
                    // response. A status word other than the three tested leaves the result true
                    // and adds no message.
                    rlsMessage.Add(new VALRAVAN.clsBLLMessage(lsEmployeeLeaver.Count + (lsEmployeeLeaver.Count == 1 ? " employee " : " employees ") + "set to leaver on portal.", VALRAVAN.clsEnum.enmMessageType.Validation));
                }

            }
            else
            {
                //set failure flag
                blnResult = false;
            }
            return blnResult;
        }

        /// <summary>
        /// Runs nine create steps in a fixed order and does not stop at a failure. Every step runs
        /// and adds its own messages, and the result is false if any step returned false.
        /// </summary>
        private bool CreateAllRemainingCompanyEntities(int intPKCompany, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;

            if (!this.CreateAdditionDeductions(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreateAeGroups(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreateDepartments(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreateDivisions(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreateEoyTotals(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreateLocations(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreatePayrollGroups(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreatePaymentSources(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.CreatePensionFunds(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            return blnResult;
        }
        /// <summary>
        /// Has one step, which creates employee pension funds for every employee of the given
        /// company.
        /// </summary>
        private bool CreateAllRemainingEmployeeEntities(int intPKCompany, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;

            if (!this.CreateEmployeePensionFunds(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            return blnResult;
        }

        /// <summary>
        /// Same as the company-wide version but limited to a single employee key.
        /// </summary>
        private bool CreateAllRemainingEmployeeEntitiesByEmployee(int intPKEmployee, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;

            if (!this.CreateEmployeePensionFundsByEmployee(intPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            return blnResult;
        }

        /// <summary>
        /// Update counterpart of CreateAllRemainingCompanyEntities, with the same order and the
        /// same rule of running every step whatever earlier steps returned.
        /// </summary>
        private bool UpdateAllRemainingCompanyEntities(int intPKCompany, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;

            if (!this.UpdateAdditionDeductions(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdateAeGroups(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdateDepartments(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdateDivisions(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdateEOYTotals(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdateLocations(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdatePayrollGroups(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdatePaymentSources(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            if (!this.UpdatePensionFunds(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            return blnResult;
        }
        /// <summary>
        /// Takes an employee key, unlike the company-keyed create version, and passes it straight
        /// to UpdateEmployeePensionFunds.
        /// </summary>
        private bool UpdateAllRemainingEmployeeEntities(int intPKEmployee, int vlngFKSoftwareSubmittingUser, ref List<VALRAVAN.clsBLLMessage> rlsMessages)
        {
            bool blnResult = true;

            if (!this.UpdateEmployeePensionFunds(intPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                blnResult = false;

            return blnResult;
        }

        /// <summary>
        /// Fills the caller's DbEntityComplete with beneficiary rows in the requested portal
        /// status. Only lsBeneficiary is set here.
        /// </summary>
        private bool GetDbEntitiesNotSubmitted(GalneRen.Portal.Enums.PortalRowStatus enmPortalRowStatus, ref VALRAVAN.Classes.WebAPI.Complex.DbEntityComplete objDbEntityComplete)
        {

            bool blnResult = true;

            //portal beneficiaries
            VALRAVAN.clsPortalBeneficiary cPortalBeneficiary = new VALRAVAN.clsPortalBeneficiary();
            // Typed table that GetPortalBeneficiaryRowsPendingUpload fills by reference.
            IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable dtPortalBeneficiary = new IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable();
            // This instance is used only to supply the Beneficiary type for row-to-object mapping.
            VALRAVAN.Classes.WebAPI.Standard.Beneficiary strBeneficiary = new VALRAVAN.Classes.WebAPI.Standard.Beneficiary();
            // Rows are selected by the status passed in, so the same method serves any
            // PortalRowStatus, not just NotSent.
            if (cPortalBeneficiary.GetPortalBeneficiaryRowsPendingUpload(enmPortalRowStatus, ref dtPortalBeneficiary))
            {
                // Each row is mapped onto a Beneficiary object through
                // PopulateObjectListFromDataTable, and the result is cast to a typed list.
                System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Beneficiary> lsBeneficiary =
                    (System.Collections.Generic.List<VALRAVAN.Classes.WebAPI.Standard.Beneficiary>)
                    VALRAVAN.clsConversion.PopulateObjectListFromDataTable(dtPortalBeneficiary.CopyToDataTable(), strBeneficiary.GetType(), true);

                objDbEntityComplete.lsBeneficiary = lsBeneficiary;
            }
            else
            {
                // Because the parameter is ref, this sets the caller's own variable to null. Any
                // other data already in that object is lost to the caller.
                objDbEntityComplete = null;
                blnResult = false;
            }

            return blnResult;
        }
        
    }
}
