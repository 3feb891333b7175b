/*
 * Sends local company, employee and pay data to a web portal over clsWebApi and keeps the local
 * temporary sync tables in step with what the portal reports back. Each public entry point runs
 * its steps in a fixed order: company row, company entities, employees, employee entities, then
 * optionally pay. It stops at the first step that returns false and adds a summary message naming
 * the company or employee. Every method passes one caller-owned rlsMessages list down the chain,
 * so the caller sees all errors in the order they occurred. Results that come back from the portal
 * are matched to local temp sync rows by web primary key and entity name, and matched rows are
 * deleted locally.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using CyteFen;
using IXVENOR.Datasets.Standard;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Responses;
using VALRAVAN.Classes.WebAPI.Complex;

namespace CyteFen.Complex
{
    public partial class Sync
    {
        /// <summary>
        /// Posts the connection code to the auth API's Activate endpoint and returns true only when
        /// the send succeeds and the portal replies "SUCCESS". A zero user id or an empty code
        /// throws before any request is made.
        /// </summary>
        public bool ActivatePortalConnection(int lngFKSoftwareSubmittingUser, string strConnectionCode, ref List<clsBLLMessage> rlsMessages)
        {
            if (lngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            if (string.IsNullOrEmpty(strConnectionCode)) { throw new ArgumentNullException(); }

            bool blnSuccess = true;
            const int WFK_PRODUCT = 1;
            string strUri = clsWebApi.GetAuthAPIURI() + "ProductConnection/Activate?intWFKProduct=" + WFK_PRODUCT;
            string strReturnValue = "";
            string strWebResponseMessage = "";
            // SubmitObjectToPortal fills strReturnValue with the response body and
            // strWebResponseMessage with the status text through its ref parameters. It may also
            // add its own messages to rlsMessages.
            bool blnSent = clsWebApi.SubmitObjectToPortal(strConnectionCode, lngFKSoftwareSubmittingUser, strUri, GalneRen.WebResponse.Enums.Action.Post, ref strReturnValue, ref strWebResponseMessage, ref rlsMessages);
            if (blnSent)
            {
                clsResultResponse webResponse = JsonConvert.DeserializeObject<clsResultResponse>(strReturnValue);
                // A reply other than "SUCCESS" is shown to the user through the message text of
                // the first result in the deserialized response body.
                if (strWebResponseMessage != "SUCCESS")
                {
                    rlsMessages.Add(new clsBLLMessage("Activation Error", "", webResponse.lsResult[0].strMessage, clsEnum.enmMessageType.Notification));
                    blnSuccess = false;
                }
            }
            else
            {
                blnSuccess = false;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Same request shape as ActivatePortalConnection, but it targets the Activation endpoint
        /// and returns the JSON string value from the body. Any failure, whether not sent or not
        /// "SUCCESS", adds the same generic support message and returns "".
        /// </summary>
        public string ActivateConnection(int lngFKSoftwareSubmittingUser, string strConnectionCode, ref List<clsBLLMessage> rlsMessages)
        {
            if (lngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            if (string.IsNullOrEmpty(strConnectionCode)) { throw new ArgumentNullException(); }

            bool blnSuccess = true;
            const int WFK_PRODUCT = 1;

            string strUri = clsWebApi.GetAuthAPIURI() + "ProductConnection/Activation?intWFKProduct=" + WFK_PRODUCT;
            string strReturnValue = "";
            string strWebResponseMessage = "";
            bool blnSent = clsWebApi.SubmitObjectToPortal(strConnectionCode, lngFKSoftwareSubmittingUser, strUri, GalneRen.WebResponse.Enums.Action.Post, ref strReturnValue, ref strWebResponseMessage, ref rlsMessages);
            if (blnSent)
            {
                if (strWebResponseMessage != "SUCCESS")
                {
                    rlsMessages.Add(new clsBLLMessage("Activation Error", "","An error occured during the portal account activation. Please contact support.", clsEnum.enmMessageType.Notification));
                    return "";
                }
                // The body is expected to be a JSON string literal. For example, a body of
                // "\"abc\"" deserializes to abc.
                return JsonConvert.DeserializeObject<string>(strReturnValue);
            }
            else
            {
                rlsMessages.Add(new clsBLLMessage("Activation Error", "", "An error occured during the portal account activation. Please contact support.", clsEnum.enmMessageType.Notification));
                return "";
            }
        }
        /// <summary>
        /// Database-level records must exist on the portal before companies are created there. A
        /// false from the first step therefore returns immediately without attempting any company.
        /// </summary>
        public bool FirstTimeSyncOfAllCompaniesAfterActivation(bool blnDetailedOutputLog, int lngFKSoftwareSubmittingUser, ref List<clsBLLMessage> lsMessages) 
        {
            if (lngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }

            if(!CreateDbLevelRecordsOnPortal(
                    lngFKSoftwareSubmittingUser,
                    ref lsMessages))
            {
                return false;
            }

            // Creates every company with the Normal portal row status. The result of this call is
            // the method's result.
            return CreateComplexCompaniesOnPortal(
                GalneRen.Portal.Enums.PortalRowStatus.Normal,
                lngFKSoftwareSubmittingUser,
                ref lsMessages,
                true);
        }

        /// <summary>
        /// Works through the pending rows in the local temp WPK update table and applies each one
        /// through clsTempWPKUpdate.ProcessTempWPKUpdate. A failure on one row does not stop the
        /// loop, so every pending row is tried and the method returns false if any row failed. If
        /// the pending-row lookup itself returns false, nothing is processed and true is returned.
        /// </summary>
        public bool UpdateLocalWPKUpdatesThatRequireProcessing(ref List<clsBLLMessage> rlsMessages)
        {
            bool blnSuccess = true;
            // Any updates that have come back to the portal that require a local event to take place will
            // be within the local temp wpk table
            clsTempWPKUpdate objWPK = new clsTempWPKUpdate();
            dstTempWPKUpdate.tblTempWPKUpdateDataTable dtUpdate = new dstTempWPKUpdate.tblTempWPKUpdateDataTable();
            if (objWPK.GetRowsByEnumProcessState((int)GalneRen.Payroll.Enums.SyncProcessState.Pending, ref dtUpdate))
            {
                foreach (dstTempWPKUpdate.tblTempWPKUpdateRow wpkRow in dtUpdate.Rows)
                {
                    // A row needs both keys to be positive to be processed. For example, a row
                    // with web key 0 and local key 15 is reported with the detail "WPK = 0 | PK =
                    // 15", skipped, and makes the method return false.
                    if (wpkRow.lngLocalPrimaryKey <= 0 || wpkRow.lngWebPrimaryKey <= 0)
                    {
                        rlsMessages.Add(new clsBLLMessage("Web ID Update Error", "WPK = " + wpkRow.lngWebPrimaryKey + " | PK = " + wpkRow.lngLocalPrimaryKey, "Error updating the web ID for " + wpkRow.strEntityName + ".", clsEnum.enmMessageType.Notification));
                        blnSuccess = false;
                    }
                    else
                    {
                        if (!objWPK.ProcessTempWPKUpdate(wpkRow, ref rlsMessages))
                        {
                            blnSuccess = false;
                        }
                    }
                }
            }

            return blnSuccess;
        }

        public bool SubmitNewRecordsForCompanyToPortal(int intPKCompany, int intWPKCompany, string strCompanyName, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages, bool blnSubmitPayslips = false)
        {
            // A zero user id throws. From here on, each step must succeed before the next one
            // runs, and nothing in this method undoes steps that have already completed.
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            // Company

            // Create the company table row
            if (!CreateComplexCompanyOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages, ref intWPKCompany))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Creation of company " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Company entities are created only after the company row, and employees only after
            // those entities. This keeps the same order as the steps that follow.
            if (!CreateAllRemainingCompanyEntities(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Creation of company entities for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Employees

            if (!CreateComplexEmployeeOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Creation of company employees for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            if (!CreateAllRemainingEmployeeEntities(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Creation of employee entities for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Pay
            if (blnSubmitPayslips || IsAutomaticPayslipUploadAllowed(intPKCompany))
            {
                // Payslips are sent when the caller asks for them or when
                // IsAutomaticPayslipUploadAllowed allows it for the company. Because of
                // short-circuit evaluation, that check is skipped when blnSubmitPayslips is true.
                if (!CreateComplexPayOnPortal(intPKCompany, intWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                {
                    rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Creation of company payslips for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                    return false;
                }
            }
            // Reached only when every step that ran returned true. When the pay condition is
            // false, pay is simply not sent and the result is still true.
            return true;
        }
        /// <summary>
        /// Force-push variant that runs only two steps, the company row and then its employees. It
        /// does not send entities or pay.
        /// </summary>
        public bool ForcePushRecordsForCompanyToPortal(int intPKCompany, int intWPKCompany, string strCompanyName, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages, bool blnSubmitPayslips = false)
        {
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            // Company

            // Force push (sync) the company table row
            if (!ForcePushComplexCompanyOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages, ref intWPKCompany))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Forced sync of company " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Employees
            if (!ForcePushComplexEmployeeOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Upload Error", "Company: " + strCompanyName, "Forced sync of company employees for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Sends a whole company's row and company entities, then only the one employee given by
        /// intPKEmployee, followed by that employee's entities and optionally their pay. Failure
        /// messages are titled "Employee Upload Error" even when the company steps fail.
        /// </summary>
        public bool SubmitNewRecordsForCompanyToPortalByEmployee(int intPKCompany, 
                                                                int intWPKCompany, 
                                                                string strCompanyName, 
                                                                int intPKEmployee, 
                                                                string strEmployeeName, 
                                                                int vlngFKSoftwareSubmittingUser, 
                                                                ref List<clsBLLMessage> rlsMessages, 
                                                                bool blnSubmitPayslips = false)
        {
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }

            // Create the company table row
            if (!CreateComplexCompanyOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages, ref intWPKCompany))
            {
                rlsMessages.Add(new clsBLLMessage("Employee Upload Error", "Company: " + strCompanyName, "Creation of company " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            if (!CreateAllRemainingCompanyEntities(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Employee Upload Error", "Company: " + strCompanyName, "Creation of company entities for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Now the employee
            if (!CreateComplexEmployeeOnPortalByEmployee(intPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Employee Upload Error", "Employee: " + strEmployeeName, "Creation of employee " + strEmployeeName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            if (!CreateAllRemainingEmployeeEntitiesByEmployee(intPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Employee Upload Error", "Employee: " + strEmployeeName, "Creation of employee entities for " + strEmployeeName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Pay
            if (blnSubmitPayslips || IsAutomaticPayslipUploadAllowed(intPKCompany))
            {
                // Pay is sent per employee, but it still takes the company web key, which may have
                // been updated by the company step above.
                if (!CreateComplexPayOnPortalForEmployee(intPKEmployee, intWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                {
                    rlsMessages.Add(new clsBLLMessage("Employee Upload Error", "Employee: " + strEmployeeName, "Creation of payslips for employee " + strEmployeeName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Update counterpart of SubmitNewRecordsForCompanyToPortal. It runs the same four steps in
        /// the same order, using the Update methods, and has no pay step.
        /// </summary>
        private bool SubmitUpdatedRecordsForCompanyToPortal(int intPKCompany, string strCompanyName, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            // Company

            // Update the company table row
            if (!UpdateComplexCompanyOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Update Error", "Company: " + strCompanyName, "Update of company " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }
            // The following entities are all one to one with the company PK so are always updates if they exist.
            if (!UpdateAllRemainingCompanyEntities(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Update Error", "Company: " + strCompanyName, "Update of company entities for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            // Employees

            if (!UpdateComplexEmployeeOnPortal(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Update Error", "Company: " + strCompanyName, "Update of employees for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            if (!UpdateAllRemainingEmployeeEntities(intPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                rlsMessages.Add(new clsBLLMessage("Company Update Error", "Company: " + strCompanyName, "Update of employee entities for " + strCompanyName + " has been suspended due to the errors above. Please correct these errors and then resubmit this company.", clsEnum.enmMessageType.Notification));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Returns false only when the lookup of pending temp update rows succeeds and finds at
        /// least one row. A lookup that returns false counts as complete.
        /// </summary>
        private bool IsTempUpdateProcessComplete()
        {
            bool blnSuccess = true;
            clsTempUpdate objUpdate = new clsTempUpdate();
            dstTempUpdate.tblTempUpdateDataTable dtUpdate = new dstTempUpdate.tblTempUpdateDataTable();
            if (objUpdate.GetTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState.Pending, ref dtUpdate))
            {
                if (dtUpdate.Rows.Count > 0)
                {
                    blnSuccess = false;
                }
            }
            return blnSuccess;
        }
        /// <summary>
        /// Same rule as IsTempUpdateProcessComplete, limited to pending rows whose parent is the
        /// "Company" entity with the given web key.
        /// </summary>
        private bool IsTempUpdateProcessCompleteForCompany(int lngWPKCompany)
        {
            bool blnSuccess = true;
            clsTempUpdate objUpdate = new clsTempUpdate();
            dstTempUpdate.tblTempUpdateDataTable dtUpdate = new dstTempUpdate.tblTempUpdateDataTable();
            if (objUpdate.GetTempUpdateRowsByenmProcessStateAndParent("Company", lngWPKCompany, GalneRen.Payroll.Enums.SyncProcessState.Pending, ref dtUpdate))
            {
                if (dtUpdate.Rows.Count > 0)
                {
                    blnSuccess = false;
                }
            }
            return blnSuccess;
        }

        /// <summary>
        /// Collects the back-processed temp sync rows for one company and hands them to
        /// BackProcessRowsOnPortal when there are any. It returns true regardless of what the
        /// portal call did, so the outcome shows up only in rlsMessages and in whether the temp
        /// rows were removed.
        /// </summary>
        private bool SubmitBackProcessedRecordsToPortalByWFKCompany(int lngWFKCompany, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }

            dstTempSync.tblTempSyncDataTable dtTempSync = GetTempSyncBackProcessedRowsByWFKCompany(lngWFKCompany);
            if (dtTempSync.Rows.Count > 0)
            {
                BackProcessRowsOnPortal(dtTempSync, vlngFKSoftwareSubmittingUser, ref rlsMessages);
            }
            return true;
        }

        /// <summary>
        /// Delete counterpart of SubmitBackProcessedRecordsToPortalByWFKCompany, with the same
        /// result rule: true is returned whatever the portal reply.
        /// </summary>
        private bool SubmitDeletedRecordsToPortalByWFKCompany(int lngWFKCompany, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (vlngFKSoftwareSubmittingUser == 0) { throw new ArgumentNullException(); }
            dstTempSync.tblTempSyncDataTable dtTempSync = GetTempSyncDeletedRowsByWFKCompany(lngWFKCompany);
            if (dtTempSync.Rows.Count > 0)
            {
                DeleteRowsOnPortal(dtTempSync, vlngFKSoftwareSubmittingUser, ref rlsMessages);
            }
            return true;
        }
        /// <summary>
        /// Posts the web keys of the given rows to the back-process pay endpoint in a single
        /// request. Temp sync rows are removed only after a "SUCCESS" reply, and then only those
        /// rows whose individual result did not fail. An empty key list sends nothing.
        /// </summary>
        private void BackProcessRowsOnPortal(dstTempSync.tblTempSyncDataTable dtTempSync, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            string strReturnValue = "";
            string strLocation = clsWebApi.GetAPIURI() + "/Pay/BackProcessPay";
            string strWebResponseMessage = "";
            List<long> lsWebPrimaryKeys = PopulateBackProcessRequestList(dtTempSync);
            if (lsWebPrimaryKeys.Count > 0)
            {
                bool blnSent = clsWebApi.SubmitObjectToPortal(
                    lsWebPrimaryKeys,
                    vlngFKSoftwareSubmittingUser,
                    strLocation,
                    GalneRen.WebResponse.Enums.Action.Post,
                    ref strReturnValue,
                    ref strWebResponseMessage,
                    ref rlsMessages);
                if (blnSent)
                {
                    clsResultResponse WebResponse = JsonConvert.DeserializeObject<clsResultResponse>(strReturnValue);
                    List<clsResult> lsResults = WebResponse.lsResult;
                    // The body is deserialized before this status check. On a non-"SUCCESS" reply
                    // the method returns without touching the temp sync rows, so they stay queued
                    // locally.
                    if (strWebResponseMessage != "SUCCESS") { return; }

                    RemoveTempSyncRows(lsResults, ref rlsMessages);
                }
            }
        }
        /// <summary>
        /// Asks the portal to recall a company's payslips for one pay frequency and tax period.
        /// When the portal reports a count above zero, the local pay rows are also reset to Normal.
        /// Returns false if the send fails, the reply is not "SUCCESS", or the local update fails.
        /// </summary>
        public bool RecallPayslipsForCompany(int lngWPKCompany, int lngenmPayFrequency, int lngTaxWM, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            const string TAX_YEAR = "1819";
            // Build the URL to use
            string strGet = "";
            // For example, web key 42, frequency 1 and period 6 give
            // "Companies/42/Payslips/Recall?payFrequency=1&taxPeriod=6&taxYear=1819", appended to
            // the API root.
            string strLocation = clsWebApi.GetAPIURI() + "Companies/" +
             lngWPKCompany + "/Payslips/Recall?payFrequency=" + 
             lngenmPayFrequency + "&taxPeriod=" + lngTaxWM +
             "&taxYear=" + TAX_YEAR;

            string strWebResponseMessage = "";

            // Post to the portal endpoint
            bool blnSent = clsWebApi.SubmitObjectToPortal("",
                vlngFKSoftwareSubmittingUser,
                strLocation,
                GalneRen.WebResponse.Enums.Action.Post,
                ref strGet,
                ref strWebResponseMessage,
                ref rlsMessages);
            if (!blnSent) { return false; }
            if (strWebResponseMessage != "SUCCESS") { return false; }

            // The reply body is read as the number of payslips recalled.
            int intRowsAffected = JsonConvert.DeserializeObject<int>(strGet);
            // A count of zero is treated as success, with an information message, and the local
            // rows are left as they are.
            if (intRowsAffected == 0)
            {
                rlsMessages.Add(new VALRAVAN.clsBLLMessage("No payslips to recall online", VALRAVAN.clsEnum.enmMessageType.Information));
                return true;
            }

            // We need to update the local data as well since the syncing doesn't catch this...
            clsPortalPay objPay = new clsPortalPay();
            // The int frequency is cast directly to the PayFrequency enum, so it must be a value
            // of that enum.
            if (!objPay.UpdateRowStatusByCompanyAndTaxPeriod(GalneRen.Portal.Enums.PortalRowStatus.Normal, lngWPKCompany, lngTaxWM, (GalneRen.Payroll.Enums.PayFrequency)lngenmPayFrequency))
            {
                rlsMessages.Add(new VALRAVAN.clsBLLMessage("Error updating local pay status", VALRAVAN.clsEnum.enmMessageType.Information));
                return false;
            }
            // For example, a count of 3 produces the message "3 payslips recalled from portal".
            rlsMessages.Add(new VALRAVAN.clsBLLMessage(intRowsAffected + " payslips recalled from portal", VALRAVAN.clsEnum.enmMessageType.Information));
            return true;
        }
        /// <summary>
        /// Employee-level twin of RecallPayslipsForCompany. It builds an
        /// "Employees/{key}/Payslips/Recall" URL and resets local pay rows by employee and tax
        /// period instead of by company.
        /// </summary>
        public bool RecallPayslipsForEmployee(int lngWPKEmployee, int lngenmPayFrequency, int lngTaxWM, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            const string TAX_YEAR = "1819";
            // Build the URL to use
            string strGet = "";
            string strLocation = clsWebApi.GetAPIURI() + "Employees/" +
             lngWPKEmployee + "/Payslips/Recall?payFrequency=" +
             lngenmPayFrequency + "&taxPeriod=" + lngTaxWM +
             "&taxYear=" + TAX_YEAR;

            string strWebResponseMessage = "";

            // Post to the portal endpoint
            bool blnSent = clsWebApi.SubmitObjectToPortal("",
                vlngFKSoftwareSubmittingUser,
                strLocation,
                GalneRen.WebResponse.Enums.Action.Post,
                ref strGet,
                ref strWebResponseMessage,
                ref rlsMessages);
            if (!blnSent) { return false; }
            if (strWebResponseMessage != "SUCCESS") { return false; }

            int intRowsAffected = JsonConvert.DeserializeObject<int>(strGet);
            if(intRowsAffected == 0)
            {
                rlsMessages.Add(new VALRAVAN.clsBLLMessage("No payslips to recall online", VALRAVAN.clsEnum.enmMessageType.Information));
                return true;
            }

            // We need to update the local data as well since the syncing doesn't catch this...
            clsPortalPay objPay = new clsPortalPay();
            if (!objPay.UpdateRowStatusByEmployeeAndTaxPeriod(GalneRen.Portal.Enums.PortalRowStatus.Normal, lngWPKEmployee, lngTaxWM, (GalneRen.Payroll.Enums.PayFrequency)lngenmPayFrequency))
            {
                rlsMessages.Add(new VALRAVAN.clsBLLMessage("Error updating local pay status", VALRAVAN.clsEnum.enmMessageType.Information));
                return false;
            }
            rlsMessages.Add(new VALRAVAN.clsBLLMessage(intRowsAffected + " payslips recalled from portal", VALRAVAN.clsEnum.enmMessageType.Information));
            return true;
        }

        /// <summary>
        /// Sends one delete request per temp sync row to the generic delete endpoint in a single
        /// post. After a "SUCCESS" reply, it removes the local temp rows whose results did not
        /// fail.
        /// </summary>
        private void DeleteRowsOnPortal(dstTempSync.tblTempSyncDataTable dtTempSync, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            string strReturnValue = "";
            string strLocation = clsWebApi.GetAPIURI() + "/Generic/DeleteRecords";
            string strWebResponseMessage = "";
            List<clsDeleteRequest> lsDeleteRequest = PopulateDeleteRequestList(dtTempSync);
            if(lsDeleteRequest.Count > 0)
            {
                bool blnSent = clsWebApi.SubmitObjectToPortal(
                    lsDeleteRequest,
                    vlngFKSoftwareSubmittingUser,
                    strLocation,
                    GalneRen.WebResponse.Enums.Action.Post,
                    ref strReturnValue,
                    ref strWebResponseMessage,
                    ref rlsMessages);
                if (blnSent)
                {
                    clsResultResponse WebResponse = JsonConvert.DeserializeObject<clsResultResponse>(strReturnValue);
                    List<clsResult> lsResults = WebResponse.lsResult;
                    if (strWebResponseMessage != "SUCCESS") { return; }

                    RemoveTempSyncRows(lsResults, ref rlsMessages);
                }
            }
        }

        /// <summary>
        /// Maps each temp sync row to a delete request that carries its web key and a table name.
        /// The name is formed by prefixing the entity name with "tbl", so the entity "Employee"
        /// becomes "tblEmployee".
        /// </summary>
        private List<clsDeleteRequest> PopulateDeleteRequestList(dstTempSync.tblTempSyncDataTable dtTempSync)
        {
            List<clsDeleteRequest> lsDeleteRequest = new List<clsDeleteRequest>();
            
            foreach(dstTempSync.tblTempSyncRow tempSyncRow in dtTempSync)
            {
                clsDeleteRequest objDeleteRequest = new clsDeleteRequest();
                objDeleteRequest.intWPK = tempSyncRow.lngWebPrimaryKey;
                objDeleteRequest.strTableName = "tbl" + tempSyncRow.strEntityName;
                lsDeleteRequest.Add(objDeleteRequest);
            }
            return lsDeleteRequest;
        }
        /// <summary>
        /// Copies each row's web primary key into the list, in table order, with no filtering or
        /// de-duplication.
        /// </summary>
        private List<long> PopulateBackProcessRequestList(dstTempSync.tblTempSyncDataTable dtTempSync)
        {
            List<long> lsWebPrimaryKeys = new List<long>();

            foreach (dstTempSync.tblTempSyncRow tempSyncRow in dtTempSync)
            {
                long lngWPKPayElement = tempSyncRow.lngWebPrimaryKey;
                lsWebPrimaryKeys.Add(lngWPKPayElement);
            }
            return lsWebPrimaryKeys;
        }
        /// <summary>
        /// A null result list is ignored. For each result, a Fail status adds a message and leaves
        /// the matching temp sync row in place, while any other status deletes the local row that
        /// the result identifies.
        /// </summary>
        private void RemoveTempSyncRows(List<clsResult> lsResults, ref List<clsBLLMessage> lsBLLMessage)
        {
            if(lsResults != null)
            {
                foreach (clsResult objResult in lsResults)
                {
                    if(objResult.enmStatus == GalneRen.Portal.Enums.RecordStatus.Fail)
                    {
                        lsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Upload Error", "TempSync", objResult.strMessage, VALRAVAN.clsEnum.enmMessageType.Notification));
                        continue;
                    }

                    DeleteTempSyncRowThatHasBeenDeletedOnPortal(objResult, ref lsBLLMessage);
                }
            }
        }
        /// <summary>
        /// The local row is found by the result's web key together with the entity name parsed from
        /// the result message. If the delete returns false, a notification message is added.
        /// </summary>
        private void DeleteTempSyncRowThatHasBeenDeletedOnPortal(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            clsTempSync objTempSync = new clsTempSync();
            string entity = GetEntityNameFromResult(objResult);
            if (!objTempSync.DeleteRowByWPKAndEntity(objResult.intWPK, entity)) lsBLLMessage.Add(new VALRAVAN.clsBLLMessage("Error deleting local record.", "TempSync", objResult.strMessage,
                        VALRAVAN.clsEnum.enmMessageType.Notification));
        }
        /// <summary>
        /// Throws ArgumentNullException when the message is null or empty, because the entity name
        /// is taken from the message text.
        /// </summary>
        private string GetEntityNameFromResult(clsResult objResult)
        {
            if (string.IsNullOrEmpty(objResult.strMessage)) { throw new ArgumentNullException(); }

            // The entity name is the text before the first space. For example, a message of
            // "Employee 42 removed" yields "Employee", and a message with no space yields the
            // whole message.
            string[] strEntityNameArray = objResult.strMessage.Split(' ');
            return strEntityNameArray[0];
        }
        /// <summary>
        /// Submits every company flagged as requiring synchronisation in one call to
        /// SubmitAllRecordsRequiringSync. Unlike the by-company variants, no portal transaction
        /// record is created here.
        /// </summary>
        public bool UploadAllRecordsRequiringSynchronisation(bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            dstCompany.tblCompanyDataTable dtCompany = GetCompaniesFlaggedAsRequiringSynchronisation();

            // An empty flagged list is reported as a notification and returns false rather than
            // true.
            if (dtCompany.Rows.Count == 0)
            {
                rlsMessages.Add(new clsBLLMessage("Upload Error", "", "No companies have been configured for portal synchronisation.", clsEnum.enmMessageType.Notification));
                return false;
            }
            bool blnSuccess = SubmitAllRecordsRequiringSync(dtCompany, vblnDetailedOutputLog, vlngFKSoftwareSubmittingUser, ref rlsMessages);
            return blnSuccess;
        }
        /// <summary>
        /// Validates one company, records a portal transaction for it, runs the full sync and marks
        /// the transaction as failed or successful to match the result. Validation failure returns
        /// false before any transaction is created.
        /// </summary>
        public bool UploadAllRecordsRequiringSynchronisationByCompany(int lngPKCompany, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            bool blnSuccess = true;
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();

            // Do the company level validation checks
            if (!CompanySynchronisationValidation(lngPKCompany, ref dtCompany, ref rlsMessages))
            {
                // Do not continue for this company if it has failed the validation checks
                return false;
            }

            int pTransactionLogKey = 0;
            // CompanySynchronisationValidation has filled dtCompany, and its first row supplies
            // the company name for the transaction description and the company key.
            CyteFen.clsMain.CreatePortalTransaction("Synchronise company: " + dtCompany[0].strCompanyName, vlngFKSoftwareSubmittingUser, dtCompany[0].lngPKCompany, ref pTransactionLogKey, ref rlsMessages);

            // CreatePortalTransaction returns the new log key through ref. A key that is not
            // positive throws, so the sync never runs without a transaction to close.
            if(pTransactionLogKey <= 0) { throw new InvalidOperationException();  }

            // Exactly one of SetTransactionToFailed or SetPortalTransactionToSuccessful is called,
            // chosen by the sync result.
            if (!SubmitAllRecordsRequiringSync(dtCompany, vblnDetailedOutputLog, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                CyteFen.clsMain.SetTransactionToFailed(pTransactionLogKey, ref rlsMessages);
                blnSuccess = false;
            }

            // Now set the transaction as successful
            if (blnSuccess)
            {
                CyteFen.clsMain.SetPortalTransactionToSuccessful(pTransactionLogKey, ref rlsMessages);
            }

            return blnSuccess;
        }
        /// <summary>
        /// Follows the same steps as UploadAllRecordsRequiringSynchronisationByCompany: validation,
        /// transaction creation with the same description, SubmitAllRecordsRequiringSync, then
        /// marking the transaction as failed or successful.
        /// </summary>
        public bool ForceUploadOfAllRecordsByCompany(int lngPKCompany, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            bool blnSuccess = true;
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();

            if (!CompanySynchronisationValidation(lngPKCompany, ref dtCompany, ref rlsMessages))
            {
                // Do not continue for this company if it has failed the validation checks
                return false;
            }

            int pTransactionLogKey = 0;
            CyteFen.clsMain.CreatePortalTransaction("Synchronise company: " + dtCompany[0].strCompanyName, vlngFKSoftwareSubmittingUser, dtCompany[0].lngPKCompany, ref pTransactionLogKey, ref rlsMessages);

            // A transaction log key that is not positive throws InvalidOperationException before
            // any records are submitted.
            if (pTransactionLogKey <= 0) { throw new InvalidOperationException(); }

            if (!SubmitAllRecordsRequiringSync(dtCompany, vblnDetailedOutputLog, vlngFKSoftwareSubmittingUser, ref rlsMessages))
            {
                CyteFen.clsMain.SetTransactionToFailed(pTransactionLogKey, ref rlsMessages);
                blnSuccess = false;
            }
            if (blnSuccess)
            {
                CyteFen.clsMain.SetPortalTransactionToSuccessful(pTransactionLogKey, ref rlsMessages);
            }

            return blnSuccess;
        }
    }
}
