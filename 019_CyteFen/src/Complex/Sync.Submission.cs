/*
 * Pushes locally held payroll data up to the web portal in three ways: by checking a company
 * before upload, by running a fixed-order batch of submissions for every company, and by uploading
 * payslips for one tax period as a job. Most submit methods follow one pattern. They load rows for
 * a row status into a list of complete DTOs and hand it to clsWebApi.SubmitObjectToPortal with an
 * API path and a Create or Update action. They then deserialize the returned JSON into matching
 * result objects and pass those to UpdateWebPrimaryKeys. A method reports failure when the
 * submission does not go through or the returned status is not "SUCCESS", and finding nothing to
 * send counts as success. One List<clsBLLMessage> is passed by reference through every call, so
 * callers read errors, warnings and info from that shared list as well as from the boolean
 * results.
 */
using Newtonsoft.Json;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Complex;
using VALRAVAN.Classes.WebAPI.Responses;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using GalneRen.Portal.Enums;
using GalneRen.WebResponse.Enums;
using CyteFen;
using CyteFen;
using CyteFen.Models;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Action = GalneRen.WebResponse.Enums.Action;
using Enums1819 = GalneRen.Payroll.Enums;
using Shared = GalneRen;

namespace CyteFen.Complex
{
    public partial class Sync
    {
        /// <summary>
        /// Runs four checks in order against one company, stops at the first that fails and returns
        /// false. dtCompany is filled by reference, so the caller keeps the loaded row for the
        /// upload that follows. The checks are: the row loads, the portal synchronisation setting
        /// is not 0, the company is not already migrated, and no transaction is open for it.
        /// </summary>
        private bool CompanySynchronisationValidation(int lngPKCompany, ref dstCompany.tblCompanyDataTable dtCompany,
                                                      ref List<clsBLLMessage> rlsMessages)
        {
            var objCompany = new clsCompany();

            // The row must load first, because every later message reads dtCompany[0].
            if (!objCompany.GetCompanyRow(lngPKCompany, ref dtCompany))
            {
                rlsMessages.Add(new clsBLLMessage("Database Error", "", "Company where synchronisation requested not returned from local database.", clsEnum.enmMessageType.Error));
                return false;
            }

            if (dtCompany[0].lngenmPortalSynchronisation == 0)
            {
                rlsMessages.Add(new clsBLLMessage("Upload Error", "", $"{ dtCompany[0].strCompanyName } has not been configured for portal synchronisation.", clsEnum.enmMessageType.Error));
                return false;
            }

            // The migrated check gets the shared message list and the method returns at once; no
            // message is added here for this case.
            if (clsCompany.IsCompanyAlreadyMigratedForPortalSynchroniseByPK(lngPKCompany, ref rlsMessages))
                return false;

            // The lock check comes last, so a company that is unconfigured or migrated is reported
            // for that reason rather than as locked.
            if (clsMain.IsTransactionInProgressForCompany(lngPKCompany))
            {
                rlsMessages.Add(new clsBLLMessage("Upload in progress", "", $"{ dtCompany[0].strCompanyName } has a submission already in progress. " +
                                                                            "To unlock this company go to Portal > Clear Portal Lock.", clsEnum.enmMessageType.Error));
                return false;
            }

            return true;
        }

        /// <summary>
        /// Drives the full upload for every company row in dtCompany, and nothing is sent unless
        /// UpdateLocalWPKUpdatesThatRequireProcessing succeeds. Steps 1 and 2 handle database-level
        /// entities shared by all companies and return false at once on failure, so no company data
        /// is sent after a failed DbLevel step. Steps 3 to 6 instead record a failure in botBoolean
        /// and carry on, so each company is still tried. The result is false if any company fails
        /// any step.
        /// </summary>
        private bool SubmitAllRecordsRequiringSync(dstCompany.tblCompanyDataTable dtCompany, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser,
                                                   ref List<clsBLLMessage> rlsMessages)
        {
            // Starts true and only ever moves to false; a later success never resets it.
            bool botBoolean = true;

            if (UpdateLocalWPKUpdatesThatRequireProcessing(ref rlsMessages))
            {
                

                //Step 1. Create DbLevel records (Varied WPKs accounted for and managed).
                if (!CreateDbLevelRecordsOnPortal(vlngFKSoftwareSubmittingUser, ref rlsMessages))
                    return false;

                //Step 2 Update DbLevel
                if (!UpdateDbLevelRecordsOnPortal(vlngFKSoftwareSubmittingUser, ref rlsMessages))
                    return false;

                //Step 3. SUBMIT BACK PROCESSED RECORDS TO PORTAL

                //IMPORTANT in the system process we have been told that the order of these List items is important.
                //Do not re-arrange them.
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    // Back-processed records are sent by company web key, while the new and
                    // updated steps below also take the local key.
                    if (!SubmitBackProcessedRecordsToPortalByWFKCompany(objCompanyRow.lngWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                        botBoolean = false;
                }

                //Step 4. SUBMIT NEW RECORDS TO PORTAL
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    if (!SubmitNewRecordsForCompanyToPortal(objCompanyRow.lngPKCompany, objCompanyRow.lngWPKCompany, objCompanyRow.strCompanyName, vblnDetailedOutputLog, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                        botBoolean = false;
                }

                //Step 5. SUBMIT UPDATED UPDATED RECORDS
                if (!IsUpdateProcessComplete(dtCompany))
                {
                    // While downloaded updates are still pending, updated records are skipped for
                    // every company in the table, yet the deletion step below still runs.
                    rlsMessages.Add(new clsBLLMessage("Error", "Upload Changes", "Downloaded updates must be processed before local changes can be uploaded to the Cytefen!", clsEnum.enmMessageType.Error));
                    botBoolean = false;
                }
                else
                {
                    foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                    {
                        if (!SubmitUpdatedRecordsForCompanyToPortal(objCompanyRow.lngPKCompany, objCompanyRow.strCompanyName, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                            botBoolean = false;
                    }
                }

                //Step 6. SUBMIT DELETED RECORDS
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    // Deletions run last for each company, after new and updated records.
                    if (!SubmitDeletedRecordsToPortalByWFKCompany(objCompanyRow.lngWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                        botBoolean = false;
                }
            }
            else
            {
                // When the WPK update step fails, all six steps are skipped and no message is
                // added here.
                botBoolean = false;
            }

            return botBoolean;
        }

        /// <summary>
        /// Forced-push variant of SubmitAllRecordsRequiringSync. It skips both DbLevel steps and
        /// runs back-processed records, then updated records, then
        /// ForcePushRecordsForCompanyToPortal, then deletions. Here updated records go before the
        /// new-record push, the reverse of the normal path. Like that path, it needs
        /// UpdateLocalWPKUpdatesThatRequireProcessing to succeed first, and it collects per-company
        /// failures in botBoolean without stopping.
        /// </summary>
        private bool SubmitAllRecordsForForcePush(dstCompany.tblCompanyDataTable dtCompany, bool vblnDetailedOutputLog,
                                                  int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            bool botBoolean = true;

            if (UpdateLocalWPKUpdatesThatRequireProcessing(ref rlsMessages))
            {

                //IMPORTANT in the system process we have been told that the order of these List items is important.
                //Do not re-arrange them.
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    if (!SubmitBackProcessedRecordsToPortalByWFKCompany(objCompanyRow.lngWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                        botBoolean = false;
                }

                //Step 5. SUBMIT UPDATED UPDATED RECORDS
                if (!IsUpdateProcessComplete(dtCompany))
                {
                    // This pending-update guard only skips the updated-records loop, so the forced
                    // push and deletions below still run.
                    rlsMessages.Add(new clsBLLMessage("Error", "Upload Changes", "Downloaded updates must be processed before local changes can be uploaded to the Cytefen!", clsEnum.enmMessageType.Error));
                    botBoolean = false;
                }
                else
                {
                    foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                    {
                        if (!SubmitUpdatedRecordsForCompanyToPortal(objCompanyRow.lngPKCompany, objCompanyRow.strCompanyName, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                            botBoolean = false;
                    }
                }

                //Step 4. FORCE PUSH NEW RECORDS TO PORTAL
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    // blnSubmitPayslips is passed as false here, so any behaviour tied to a true value
                    // does not run on this path.
                    if (!ForcePushRecordsForCompanyToPortal(
                            objCompanyRow.lngPKCompany,
                            objCompanyRow.lngWPKCompany,
                            objCompanyRow.strCompanyName,
                            vblnDetailedOutputLog,
                            vlngFKSoftwareSubmittingUser,
                            ref rlsMessages,
                            blnSubmitPayslips: false))
                        botBoolean = false;
                }

                //Step 6. SUBMIT DELETED RECORDS
                foreach (dstCompany.tblCompanyRow objCompanyRow in dtCompany.Rows)
                {
                    if (!SubmitDeletedRecordsToPortalByWFKCompany(objCompanyRow.lngWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                        botBoolean = false;
                }
            }
            else
            {
                botBoolean = false;
            }
            return botBoolean;
        }

        

        /// <summary>
        /// Picks the scope of the pending-update check from the row count. With exactly one
        /// company, say web key 310, only that company's temporary updates are checked. With zero
        /// or several rows, the check is not limited to any company.
        /// </summary>
        private bool IsUpdateProcessComplete(dstCompany.tblCompanyDataTable dtCompany)
        {
            if (dtCompany.Rows.Count == 1)
                return IsTempUpdateProcessCompleteForCompany(dtCompany[0].lngWPKCompany);
            else
                return IsTempUpdateProcessComplete();
        }

        /// <summary>
        /// Fills a fresh table with the temporary sync rows for one company web key whose operation
        /// is SyncProcessDelete, and returns it.
        /// </summary>
        private dstTempSync.tblTempSyncDataTable GetTempSyncDeletedRowsByWFKCompany(int lngWFKCompany)
        {
            var objDeleted = new clsTempSync();
            var objdstTempSync = new dstTempSync.tblTempSyncDataTable();
            objDeleted.SelectRowsForEntityByOperationAndWPK(
                lngWFKCompany,
                TempSyncOperation.SyncProcessDelete,
                ref objdstTempSync);

            return objdstTempSync;
        }

        /// <summary>
        /// Same shape as GetTempSyncDeletedRowsByWFKCompany, but selects SyncProcessUpdateWFK
        /// operations instead of deletions.
        /// </summary>
        private dstTempSync.tblTempSyncDataTable GetTempSyncBackProcessedRowsByWFKCompany(
            int lngWFKCompany)
        {
            var objBackProcessed = new clsTempSync();
            var objdstTempSync = new dstTempSync.tblTempSyncDataTable();
            objBackProcessed.SelectRowsForEntityByOperationAndWPK(
                lngWFKCompany,
                TempSyncOperation.SyncProcessUpdateWFK,
                ref objdstTempSync);

            return objdstTempSync;
        }

        /// <summary>
        /// Passes 1 as the portal synchronisation value to match, and returns the filled table
        /// whether or not any company matched.
        /// </summary>
        private dstCompany.tblCompanyDataTable GetCompaniesFlaggedAsRequiringSynchronisation()
        {
            var objCompany = new clsCompany();

            var dtCompany = new dstCompany.tblCompanyDataTable();
            objCompany.GetRowsByEnumPortalSynchronisation(
                1,
                ref dtCompany);

            return dtCompany;
        }

        /// <summary>
        /// Sends the database-level entities that are ReadyForLocalSubmission in one Create call to
        /// DbLevel/CreateDbEntities. The result stays true when the load returns false, when the
        /// loaded object is null, or when the submission does not go through. Only a completed
        /// submission whose status DetermineDbLevelReturnValue rejects makes it false.
        /// </summary>
        private bool CreateDbLevelRecordsOnPortal
            (int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "DbLevel/CreateDbEntities";

            string portalSubmissionStatus = "";
            var objDbEntityComplete = new DbEntityComplete();

            if (GetDbEntitiesNotSubmitted(PortalRowStatus.ReadyForLocalSubmission, ref objDbEntityComplete))
                if (objDbEntityComplete != null)
                    if (clsWebApi.SubmitObjectToPortal(
                                    objDbEntityComplete,
                                    vlngFKSoftwareSubmittingUser,
                                    URI,
                                    Action.Create,
                                    ref stroutJson,
                                    ref portalSubmissionStatus,
                                    ref rlsMessages)
                    )
                    {
                        // UpdateWebPrimaryKeys runs on the response before the status is judged,
                        // so it sees the results even when the overall status is not success.
                        var objDbEntityCompleteResult = JsonConvert.DeserializeObject<DbEntityCompleteResult>(stroutJson);
                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objDbEntityCompleteResult, ref rlsMessages);

                        botBoolean = DetermineDbLevelReturnValue(portalSubmissionStatus, objDbEntityCompleteResult);
                    }
            return botBoolean;
        }

        /// <summary>
        /// Accepts a non-success status only when every beneficiary result reports a duplicate
        /// record. Each message is lowercased before the match, so "Duplicate Record Detected" also
        /// counts. Example: 3 beneficiary results that all contain the phrase give 3 == 3 and true.
        /// 2 of 3 give false, and an empty beneficiary list also gives false.
        /// </summary>
        private bool DetermineDbLevelReturnValue(string strPortalSubmissionStatus, DbEntityCompleteResult objDbEntityCompleteResult)
        {
            var botReturnValue = false;

            // The status must equal "SUCCESS" exactly; the comparison is case-sensitive, so
            // "Success" falls through to the duplicate test.
            if (strPortalSubmissionStatus == "SUCCESS")
            {
                botReturnValue = true;
            }
            else
            {
                //There are exceptions where the portal will return fail, but it is actually ok to continue.
                //
                //These exceptions are
                //a. Duplicate Record.
                //

                if (objDbEntityCompleteResult.lsBeneficiary.Count > 0)
                    if (objDbEntityCompleteResult.lsBeneficiary.Count ==
                        (from a in
                         objDbEntityCompleteResult.lsBeneficiary
                         where
                            a.strMessage.ToLower().Contains("duplicate record detected")
                         select a).Count())
                        botReturnValue = true;
            }
            return botReturnValue;
        }

        /// <summary>
        /// Sends the entities in PendingUpdate with the Update action. Unlike the create step, a
        /// submission that does not go through returns false, and a non-success status is not
        /// excused for duplicates. When GetDbEntitiesNotSubmitted returns false, nothing is sent
        /// and the result is true.
        /// </summary>
        private bool UpdateDbLevelRecordsOnPortal(int vlngFKSoftwareSubmittingUser,
                                                  ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";

            string URI = clsWebApi.GetAPIURI() + "/DbLevel/UpdateDbEntities";

            string portalSubmissionStatus = "";
            var objDbEntityComplete = new DbEntityComplete();
            if (GetDbEntitiesNotSubmitted(PortalRowStatus.PendingUpdate,
                                          ref objDbEntityComplete))
            {
                if (clsWebApi.SubmitObjectToPortal(objDbEntityComplete,
                                                   vlngFKSoftwareSubmittingUser, URI,
                                                   Action.Update,
                                                   ref stroutJson,
                                                   ref portalSubmissionStatus,
                                                   ref rlsMessages
                                    ))
                {
                    var objDbEntityCompleteResult =
                        JsonConvert.DeserializeObject<DbEntityCompleteResult>(
                            stroutJson);

                    //Coming back complete all the WPKs.
                    UpdateWebPrimaryKeys(objDbEntityCompleteResult,
                                         ref rlsMessages);

                    if (portalSubmissionStatus != "SUCCESS")
                        botBoolean = false;
                }
                else
                {
                    botBoolean = false;
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Loads the portal company rows for the given status and runs
        /// SubmitNewRecordsForCompanyToPortal on each one. It passes false for the detailed log and
        /// forwards blnSendAllPayslips. The nullable-looking lngWPKCompany is cast to int for the
        /// call.
        /// </summary>
        private bool CreateComplexCompaniesOnPortal(PortalRowStatus enmPortalRowStatus, int intPKUserPerformingSubmission, ref List<clsBLLMessage> lsBLLMessage, bool blnSendAllPayslips = false)
        {
            var botBoolean = true;

            var objPortalCompany = new clsPortalCompany();

            var dtPortalCompanyRows = new dstxPortalCompany.vwPortalCompanyDataTable();
            if (objPortalCompany.GetPortalCompanyRowsPendingUpload(enmPortalRowStatus, ref dtPortalCompanyRows))
            {
                // A failing company does not stop the loop; any one failure makes the result
                // false.
                foreach (dstxPortalCompany.vwPortalCompanyRow objPortalCompany1 in dtPortalCompanyRows)
                    if (!SubmitNewRecordsForCompanyToPortal(objPortalCompany1.lngPKCompany, (int)objPortalCompany1.lngWPKCompany, objPortalCompany1.strCompanyName, false, intPKUserPerformingSubmission, ref lsBLLMessage, blnSendAllPayslips))
                        botBoolean = false;

                // The warning is added only when the load succeeded with zero rows. The result is
                // still true in that case, so only the message list shows that nothing was sent.
                if (dtPortalCompanyRows.Count == 0)
                    lsBLLMessage.Add(new clsBLLMessage("No companies to submit", "", "Check that Portal Synchronisation is activiated in Company Maintenance.", clsEnum.enmMessageType.Warning));
            }

            return botBoolean;
        }

        /// <summary>
        /// Creates one local company's complete data through Company/CreateComplete from rows that
        /// are ReadyForLocalSubmission. When the load returns false or the list is empty, the
        /// method returns true without a call. A failed send or a non-success status returns false.
        /// lngWPKCompany can come back filled from the response; see SetWPKCompanyIfZero.
        /// </summary>
        private bool CreateComplexCompanyOnPortal(int intPKCompany, int vlngFKSoftwareSubmittingUser,
                                              ref List<clsBLLMessage> rlsMessages, ref int lngWPKCompany)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "Company/CreateComplete";
            string strPortalSubmissionStatus = "";
            var ls = new List<CompanyComplete>();
            if (GetComplexCompanyPendingUploadByCompany(intPKCompany, PortalRowStatus.ReadyForLocalSubmission, ref ls))
            {
                if (ls.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(ls, vlngFKSoftwareSubmittingUser, URI, Action.Create,
                                                       ref stroutJson, ref strPortalSubmissionStatus, ref rlsMessages))
                    {
                        var objCompanyCompleteResult =
                            JsonConvert.DeserializeObject<List<CompanyCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objCompanyCompleteResult, ref rlsMessages);

                        // Only the first result supplies the company key, and this happens before
                        // the status check, so the key is taken even when the status is not
                        // success.
                        SetWPKCompanyIfZero(objCompanyCompleteResult[0], ref lngWPKCompany);

                        if (strPortalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Same endpoint, Create action and outcome rules as CreateComplexCompanyOnPortal. The only
        /// difference is that rows are loaded through GetComplexCompanyByCompany instead of
        /// GetComplexCompanyPendingUploadByCompany, with the same status argument.
        /// </summary>
        private bool ForcePushComplexCompanyOnPortal(int intPKCompany, int vlngFKSoftwareSubmittingUser,
                                      ref List<clsBLLMessage> rlsMessages, ref int lngWPKCompany)
        {
            var boolResult = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "Company/CreateComplete";
            string strPortalSubmissionStatus = "";
            var ls = new List<CompanyComplete>();
            if (GetComplexCompanyByCompany(intPKCompany, PortalRowStatus.ReadyForLocalSubmission, ref ls))
            {
                if (ls.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(ls, vlngFKSoftwareSubmittingUser, URI, Action.Create,
                                                       ref stroutJson, ref strPortalSubmissionStatus, ref rlsMessages))
                    {
                        var objCompanyCompleteResult =
                            JsonConvert.DeserializeObject<List<CompanyCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objCompanyCompleteResult, ref rlsMessages);

                        SetWPKCompanyIfZero(objCompanyCompleteResult[0], ref lngWPKCompany);

                        if (strPortalSubmissionStatus != "SUCCESS")
                            boolResult = false;
                    }
                    else
                    {
                        boolResult = false;
                    }
                }
            }

            return boolResult;
        }

        /// <summary>
        /// Keeps a key the caller already holds and fills it in only when it is 0. Example: a
        /// caller passing 0, with a returned Company.intWPK of 4512, ends with 4512. A caller
        /// passing 77 keeps 77 whatever the portal returned.
        /// </summary>
        private void SetWPKCompanyIfZero(CompanyCompleteResult objCompanyCompleteResult, ref int lngWPKCompany)
        {
            if (lngWPKCompany == 0)
                lngWPKCompany = (int)objCompanyCompleteResult.Company.intWPK;
        }

        /// <summary>
        /// Sends the company's PendingUpdate data with the Update action to Company/UpdateComplete.
        /// Unlike the create methods, it passes no company key back to the caller.
        /// </summary>
        private bool UpdateComplexCompanyOnPortal(int intPKCompany, int vlngFKSoftwareSubmittingUser,
                                                  ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "Company/UpdateComplete";
            string strPortalSubmissionStatus = "";
            var ls = new List<CompanyComplete>();

            if (GetComplexCompanyPendingUploadByCompany(intPKCompany,
                                                        PortalRowStatus.PendingUpdate, ref ls))
            {
                if (ls.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(ls,
                                                       vlngFKSoftwareSubmittingUser,
                                                       URI, Action.Update,
                                                       ref stroutJson,
                                                       ref strPortalSubmissionStatus, ref rlsMessages))
                    {
                        var objCompanyCompleteResult =
                            JsonConvert.DeserializeObject<List<CompanyCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objCompanyCompleteResult,
                                             ref rlsMessages);
                        if (strPortalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Sends every employee of one local company that is ReadyForLocalSubmission in a single
        /// Create request. One non-success status therefore marks the whole batch false, while
        /// UpdateWebPrimaryKeys still processes whatever results came back. An empty list returns
        /// true without a call.
        /// </summary>
        private bool CreateComplexEmployeeOnPortal(int intFKCompany,
                                               int vlngFKSoftwareSubmittingUser,
                                               ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "/Employee/CreateComplete";

            string portalSubmissionStatus = "";
            var lsEmployee = new List<EmployeeComplete>();
            if (GetComplexEmployeePendingUploadByCompany(intFKCompany, PortalRowStatus.ReadyForLocalSubmission, ref lsEmployee))
            {
                if (lsEmployee.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsEmployee, vlngFKSoftwareSubmittingUser, URI, Action.Create,
                                                       ref stroutJson, ref portalSubmissionStatus, ref rlsMessages))
                    {
                        var objEmployeeCompleteResult =
                            JsonConvert.DeserializeObject<List<EmployeeCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objEmployeeCompleteResult, ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Loads through GetComplexEmployeeByCompany, which takes no row status, instead of the
        /// pending-upload query. The request, the key update and the outcome rules match
        /// CreateComplexEmployeeOnPortal.
        /// </summary>
        private bool ForcePushComplexEmployeeOnPortal(int intFKCompany,
                                               int vlngFKSoftwareSubmittingUser,
                                               ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "/Employee/CreateComplete";

            string portalSubmissionStatus = "";
            var lsEmployee = new List<EmployeeComplete>();
            if (GetComplexEmployeeByCompany(intFKCompany, ref lsEmployee))
            {
                if (lsEmployee.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsEmployee, vlngFKSoftwareSubmittingUser, URI, Action.Create,
                                                       ref stroutJson, ref portalSubmissionStatus, ref rlsMessages))
                    {
                        var objEmployeeCompleteResult =
                            JsonConvert.DeserializeObject<List<EmployeeCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objEmployeeCompleteResult, ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// The same create flow, narrowed to one local employee key instead of a whole company.
        /// </summary>
        private bool CreateComplexEmployeeOnPortalByEmployee(int intPKEmployee,
                                                       int vlngFKSoftwareSubmittingUser,
                                                       ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "/Employee/CreateComplete";

            string portalSubmissionStatus = "";
            var lsEmployee = new List<EmployeeComplete>();
            if (GetComplexEmployeePendingUploadByEmployee(intPKEmployee, PortalRowStatus.ReadyForLocalSubmission, ref lsEmployee))
            {
                if (lsEmployee.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsEmployee, vlngFKSoftwareSubmittingUser, URI, Action.Create,
                                                       ref stroutJson, ref portalSubmissionStatus, ref rlsMessages))
                    {
                        var objEmployeeCompleteResult =
                            JsonConvert.DeserializeObject<List<EmployeeCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objEmployeeCompleteResult, ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Sends the company's employees in PendingUpdate with the Update action to
        /// Employee/UpdateComplete. The outcome rules are the same as for the employee create.
        /// </summary>
        private bool UpdateComplexEmployeeOnPortal(int intFKCompany, int vlngFKSoftwareSubmittingUser,
                                               ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "Employee/UpdateComplete";
            string portalSubmissionStatus = "";
            var lsEmployee = new List<EmployeeComplete>();
            if (GetComplexEmployeePendingUploadByCompany(intFKCompany,
                                                         PortalRowStatus.PendingUpdate,
                                                         ref lsEmployee))
            {
                if (lsEmployee.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsEmployee,
                                                       vlngFKSoftwareSubmittingUser,
                                                       URI,
                                                       Action.Update,
                                                       ref stroutJson,
                                                       ref portalSubmissionStatus, ref rlsMessages))
                    {
                        var objEmployeeCompleteResult =
                            JsonConvert.DeserializeObject<List<EmployeeCompleteResult>>(stroutJson);

                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objEmployeeCompleteResult,
                                             ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Reads the company's payslip release timing and returns true only when it equals 2; any
        /// other value gives false. A company row that fails to load raises NoNullAllowedException
        /// instead of returning false, so callers get an exception rather than a message.
        /// </summary>
        private bool IsAutomaticPayslipUploadAllowed(int intPKCompany)
        {
            var objCompany = new clsCompany();
            var dtCompany = new dstCompany.tblCompanyDataTable();
            if (!objCompany.GetCompanyRow(intPKCompany, ref dtCompany))
                throw new NoNullAllowedException("No company table returned");

            if (dtCompany[0].lngenmEmployeePayslipReleaseTiming == 2)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Public entry point that forwards straight to CreateComplexPayOnPortal with the local and
        /// web company keys.
        /// </summary>
        public bool UploadAllPendingPayslipsToPortalByCompany(int intFKCompany, int intWPKCompany, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser
                                                    , ref List<clsBLLMessage> rlsMessages)
        {
            return CreateComplexPayOnPortal(intFKCompany, intWPKCompany, vlngFKSoftwareSubmittingUser, ref rlsMessages);
        }

        /// <summary>
        /// Sends the company's pay records that are ReadyForLocalSubmission in one Create call. The
        /// URL carries the company web key, not the local key: for intWPKCompany 4512 the path ends
        /// in PaymentsComplete/Company/4512. intFKCompany only selects which local pay rows are
        /// loaded. An empty load returns true, and a failed send or a non-success status returns
        /// false.
        /// </summary>
        private bool CreateComplexPayOnPortal(int intFKCompany, int intWPKCompany,
                                              int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "PaymentsComplete/Company/" + intWPKCompany;
            string portalSubmissionStatus = "";
            var lsPay = new List<PayComplete>();
            if (GetComplexPayUploadByCompany(intFKCompany,
                                             PortalRowStatus.ReadyForLocalSubmission, ref lsPay))
            {
                if (lsPay.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsPay,
                                                       vlngFKSoftwareSubmittingUser,
                                                       URI, Action.Create, ref stroutJson,
                                                       ref portalSubmissionStatus,
                                                       ref rlsMessages))
                    {
                        var objPayCompleteResult =
                            JsonConvert.DeserializeObject<List<PayCompleteResult>>(stroutJson);
                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objPayCompleteResult, ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        /// <summary>
        /// Employee-scoped version of CreateComplexPayOnPortal. The rows come from one local
        /// employee, but the URL still uses the company web key, so the caller must pass the web
        /// key of that employee's company.
        /// </summary>
        private bool CreateComplexPayOnPortalForEmployee(int intFKEmployee, int intWPKCompany,
                                              int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            var botBoolean = true;
            string stroutJson = "";
            string URI = clsWebApi.GetAPIURI() + "PaymentsComplete/Company/" + intWPKCompany;
            string portalSubmissionStatus = "";
            var lsPay = new List<PayComplete>();
            if (GetComplexPayUploadByEmployee(intFKEmployee,
                                             PortalRowStatus.ReadyForLocalSubmission, ref lsPay))
            {
                if (lsPay.Count > 0)
                {
                    if (clsWebApi.SubmitObjectToPortal(lsPay,
                                                       vlngFKSoftwareSubmittingUser,
                                                       URI, Action.Create, ref stroutJson,
                                                       ref portalSubmissionStatus,
                                                       ref rlsMessages))
                    {
                        var objPayCompleteResult =
                            JsonConvert.DeserializeObject<List<PayCompleteResult>>(stroutJson);
                        //Coming back complete all the WPKs.
                        UpdateWebPrimaryKeys(objPayCompleteResult, ref rlsMessages);

                        if (portalSubmissionStatus != "SUCCESS")
                            botBoolean = false;
                    }
                    else
                    {
                        botBoolean = false;
                    }
                }
            }

            return botBoolean;
        }

        #region Job Send Payslip


        /// <summary>
        /// Submits the payslips of a company for a tax period and pay frequency to the Portal as a job.
        /// </summary>
        public bool UploadPayslipsToPortalByCompanyForTaxPeriodJob(int intFKCompany, int intWFKCompany
          , int intTaxPeriod, Enums1819.PayFrequency enmPayFrequency, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser
                                               , ref List<clsBLLMessage> rlsMessages)
        {
            // A portal transaction is opened before any pay is loaded, so each later outcome can
            // close it as failed or successful. The method returns true only when a job comes back
            // and is saved. A load that returns false, or a null job, returns false.
            var blnReturnValue = true;

            //Create the Portal Transaction.
            int lngFKPortalTransaction = 0;

            clsMain.CreatePortalTransaction(
                                          PortalTransactionType.PayslipUpload.ToString(),
                                          vlngFKSoftwareSubmittingUser, intFKCompany,
                                          ref lngFKPortalTransaction, ref rlsMessages);

            // A transaction id of 0 or less means none was created. The method throws before any
            // pay is read, and the messages gathered so far stay in the caller's list.
            if (!(lngFKPortalTransaction > 0)) throw new InvalidOperationException();


            var job = new Job();

            
            var lsPay = new List<PayComplete>();
            if (GetComplexPayUploadByCompanyAndTaxPeriod(intFKCompany, intTaxPeriod, enmPayFrequency,
                                           PortalRowStatus.ReadyForLocalSubmission, ref lsPay))
            {
                // The company web key, not the local key, is passed along with the loaded pay
                // list, tax period and frequency.
                job = UploadPayslipsJob(intWFKCompany, vlngFKSoftwareSubmittingUser, intTaxPeriod,
                                        enmPayFrequency, lsPay, ref rlsMessages);
                //
                //job =null happens when
                //a) an error has been recorded.
                //b) 0 payslips to be uploaded.
                //
                if (job == null)
                {

                    //Check to mark that PortalTransaction as failed.
                    clsMain.SetTransactionToFailed(lngFKPortalTransaction, ref rlsMessages);
                    // The error is added after the transaction is marked failed, and the method
                    // returns without saving any job row.
                    rlsMessages.Add(new clsBLLMessage("An error was encountered creating job",clsEnum.enmMessageType.Error));
               
                    return false; 
                }
                

                // If a job was created completely otherwise.
                // We record it as uploaded to prevent duplicates first.
                int lngPKPortalJob = 0;
                    // The saved row links the job to this transaction and stores the tax period
                    // and the pay frequency as its int value.
                    var drPortalJob = clsJob.GetNewRowFromJob(job, lngFKPortalTransaction, intTaxPeriod, (int)enmPayFrequency);
                 var objPortalJob= new clsPortalJob();
                objPortalJob.SaveRow(drPortalJob,ref lngPKPortalJob,ref rlsMessages);


                //Mark the portal transaction as completed
                clsMain.SetPortalTransactionToSuccessful(lngFKPortalTransaction, ref rlsMessages);
            }
            else
            {
                //Check to mark that PortalTransaction as failed.
                clsMain.SetTransactionToFailed(lngFKPortalTransaction, ref rlsMessages);

                // rlsMessages is shared with every earlier call, so an error added anywhere
                // before, even outside this method, suppresses the info message. Example: a list
                // holding one earlier error gets no info line, while a list holding only warnings
                // gets it.
                if (rlsMessages.Where(m => m.MessageType == clsEnum.enmMessageType.Error).Count() == 0)
                rlsMessages.Add(new clsBLLMessage("No payslips to submit for tax period period " + intTaxPeriod + ".", clsEnum.enmMessageType.Info));

                blnReturnValue = false;
            }
            return blnReturnValue;
        }

     

        #endregion
    }
}
