/*
 * Sends payroll reports and P45 and P60 release requests to a portal web API, and turns the
 * replies into messages on a list that the caller passes by reference. The P45 paths load employee
 * rows through VALRAVAN.clsEmployee and turn them into leaver records and portal employee keys.
 * They mark those employees as leavers on the portal through Sync, and only then post the keys to
 * the P45 release endpoint. The P60 paths either load a company's active employees or take one
 * employee key, post the list to a company-specific release endpoint, and return the Job read from
 * the reply. All three submissions go through clsWebApi.SubmitObjectToPortal, and the outcome
 * string it hands back decides which messages are added.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.Responses;
using GalneRen.WebResponse.Enums;
using Action = GalneRen.WebResponse.Enums.Action;
using VALRAVAN.Classes.WebAPI.Complex;
using VALRAVAN.Classes.WebAPI.Standard;
using CyteFen.Complex;
using CyteFen.Models;
using GalneRen.Portal.Enums;
using System.IO;
using GalneRen.Generic;

namespace CyteFen
{
    /// <summary>
    /// Has no fields, so every method builds its own collaborators and instances carry nothing
    /// between calls.
    /// </summary>
    public class clsPortalReport
    {
        #region Create Report Functions

        /// <summary>
        /// Posts the whole report list in one request to the "Report/" endpoint, but only after
        /// every file extension passes the check. A null list does nothing and returns true without
        /// adding a message. A failed extension check, a failed submission or any outcome other
        /// than "SUCCESS" adds an Error_Rollback message and returns false.
        /// </summary>
        public bool CreatePortalReport(List<Report> lsReport, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            bool blnReturn = true;
            string strJsonResult = "";
            string strURI = "";
            string strResult = "";
            clsPortalPay objPortalPay = new clsPortalPay();

            try
            {
                strURI = clsWebApi.GetAPIURI() + "Report/";
                if (lsReport != null)
                {
                    // Every report's file extension is checked before the list is submitted. An
                    // empty list makes the first index throw.
                    bool isValidExtension = GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(System.IO.Path.GetExtension(lsReport[0].strFileName))
                        && lsReport.All(r => GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(System.IO.Path.GetExtension(r.strFileName)));
                    // When this is false, at least one file failed the check, so the First call in
                    // the else branch always finds a match.
                    if (isValidExtension)
                    {
                        if (clsWebApi.SubmitObjectToPortal(lsReport, intFKUser, strURI, Action.POST, ref strJsonResult, ref strResult, ref rlsMessage))
                        {
                            // The reply is deserialized before the outcome is checked because the
                            // failure message is taken from the first result entry.
                            clsResultResponse objResult = JsonConvert.DeserializeObject<clsResultResponse>(strJsonResult);
                            // Anything other than "SUCCESS" counts as a failure here, so a partial
                            // outcome is treated the same way as a full failure.
                            if (strResult != "SUCCESS")
                            {
                                rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", objResult.lsResult[0].strMessage, clsEnum.enmMessageType.Error_Rollback));
                                blnReturn = false;
                            }
                        }
                        else
                        {
                            // This generic message is added on top of anything
                            // SubmitObjectToPortal itself may have put on rlsMessage.
                            rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", "There was an error uploading report.", clsEnum.enmMessageType.Error_Rollback));
                            blnReturn = false;
                        }
                    }
                    else
                    {
                        // Names only the first file whose extension fails, even when several files
                        // are invalid.
                        rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", "Invalid file extension for file " + lsReport.First(r => !GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(System.IO.Path.GetExtension(r.strFileName))).strFileName, clsEnum.enmMessageType.Error_Rollback));
                        blnReturn = false;
                    }
                }
            }
            catch (System.Net.WebException ex)
            {
                // The exception is rethrown, so the caller sees the exception and this false is
                // never returned.
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Posts portal employee keys to the P45 release endpoint. "FAILED" adds the first result's
        /// message as Error_Rollback and returns false. "PARTIAL" adds one plain Error message per
        /// failed record and returns false. "SUCCESS" adds an Information message. A false from the
        /// submission, or any other outcome string, returns true and adds nothing here.
        /// </summary>
        public bool CreateP45Report(List<int> lsWFKEmployee, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            bool blnReturn = true;
            string strJsonResult = "";
            string strURI = "";
            string strResult = "";

            try
            {
                // The same fixed tax-year query value appears in the P60 release URI.
                strURI = clsWebApi.GetAPIURI() + "P45/ReleaseP45?intTaxYear=1819";
                if (clsWebApi.SubmitObjectToPortal(lsWFKEmployee, intFKUser, strURI, Action.POST, ref strJsonResult, ref strResult, ref rlsMessage))
                {
                    clsResultResponse objResult = JsonConvert.DeserializeObject<clsResultResponse>(strJsonResult);

                    if (strResult == "FAILED")
                    {
                        rlsMessage.Add(new clsBLLMessage("P45 Upload Error", "", objResult.lsResult[0].strMessage, clsEnum.enmMessageType.Error_Rollback));
                        blnReturn = false;
                    }
                    else if (strResult == "PARTIAL")
                    {
                        // Only records whose status is ERROR produce a message. For example, three
                        // results with one ERROR give one message, and the method still returns
                        // false.
                        foreach (clsResult result in objResult.lsResult)
                        {
                            if (result.enmStatus == GalneRen.Portal.Enums.RecordStatus.ERROR)
                            {
                                rlsMessage.Add(new clsBLLMessage("P45 Upload Error", "", result.strMessage, clsEnum.enmMessageType.Error));
                            }
                        }
                        blnReturn = false;
                    }
                    else if (strResult == "SUCCESS")
                    {
                        rlsMessage.Add(new clsBLLMessage("P45 uploaded successfully.", clsEnum.enmMessageType.Information));
                    }
                }
            }
            catch (System.Net.WebException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Finds employees who left in the given tax period and pay frequency, marks them as
        /// leavers on the portal, then requests their P45s. Each ID must be positive or an
        /// exception is thrown before any lookup. The method returns false if the leaver sync
        /// fails, otherwise the result of CreateP45Report. It returns true when no leavers are
        /// found.
        /// </summary>
        public bool UploadP45sToPortalByCompanyForTaxPeriod(int intFKCompany, int intTaxPeriod, int intFKLUPayFrequency, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (intFKCompany <= 0)
            {
                throw new ArgumentNullException("Company ID is null.");
            }
            if (intTaxPeriod <= 0)
            {
                throw new ArgumentNullException("Tax period is null.");
            }
            if (intFKLUPayFrequency <= 0)
            {
                throw new ArgumentNullException("Pay Frequency ID is null.");
            }
            if (vlngFKSoftwareSubmittingUser <= 0)
            {
                throw new ArgumentNullException("User ID is null.");
            }

            bool blnReturn = true;
            Sync objSync = new Sync();
            IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable dtEmployee = new IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable();
            VALRAVAN.clsEmployee objEmployee = new VALRAVAN.clsEmployee();
            List<int> lsWPKEmployee = new List<int>();
            List<EmployeeLeaver> lsEmployeeLeavers = new List<EmployeeLeaver>();

            //Get list of employees for the company who has left.
            if (objEmployee.GetLeaversInPayPeriodByCompany(intFKCompany, intTaxPeriod, intFKLUPayFrequency, ref dtEmployee))
            {
                // A lookup that succeeds with zero rows returns true and adds no message, unlike
                // the failed lookup below.
                if (dtEmployee.Rows.Count > 0)
                {
                    lsEmployeeLeavers = this.GetEmployeeLeaverListFromDataTable(dtEmployee);
                    // The leaver status is set on the portal before the release request is sent.
                    // If that step fails, no P45 request is made.
                    if (!objSync.SetEmployeeToLeaverOnPortal(lsEmployeeLeavers, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                    {
                        return false;
                    }
                    lsWPKEmployee = this.GetWPKListFromDataTable(dtEmployee);
                    blnReturn = this.CreateP45Report(lsWPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages);
                }
            }
            else
            {
                // The informational note is added only when the list holds no Error_Rollback
                // message, including messages placed there before this call.
                if (rlsMessages.Where(m => m.MessageType == clsEnum.enmMessageType.Error_Rollback).Count() == 0)
                {
                    rlsMessages.Add(new clsBLLMessage("No P45s to submit for this period.", clsEnum.enmMessageType.Information));
                }
            }

            return blnReturn;
        }

        /// <summary>
        /// Single-employee version of the P45 flow. Only the employee ID is checked for being
        /// positive; the user ID is passed on without a check.
        /// </summary>
        public bool UploadP45ToPortalByEmployee(int intFKEmployee, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (intFKEmployee <= 0)
            {
                throw new ArgumentNullException("");
            }
            bool blnReturn = true;
            Sync objSync = new Sync();
            IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable dtEmployee = new IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable();
            VALRAVAN.clsEmployee objEmployee = new VALRAVAN.clsEmployee();
            List<int> lsWPKEmployee = new List<int>();
            List<EmployeeLeaver> lsEmployeeLeavers = new List<EmployeeLeaver>();

            // A failed lookup records an error but does not return early, so what happens next
            // depends only on whether any rows were loaded.
            if (!objEmployee.GetEmployeeRow(intFKEmployee, ref dtEmployee))
            {
                rlsMessages.Add(new clsBLLMessage("Employee not found.", clsEnum.enmMessageType.Error_Rollback));
            }
            if (dtEmployee.Rows.Count > 0)
            {
                lsEmployeeLeavers = this.GetEmployeeLeaverListFromDataTable(dtEmployee);
                if (!objSync.SetEmployeeToLeaverOnPortal(lsEmployeeLeavers, vlngFKSoftwareSubmittingUser, ref rlsMessages))
                {
                    return false;
                }
                lsWPKEmployee = this.GetWPKListFromDataTable(dtEmployee);
                blnReturn = this.CreateP45Report(lsWPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages);
            }
            return blnReturn;
        }

        /// <summary>
        /// Copies each row's lngWPKEmployee in row order. An empty table gives an empty list.
        /// </summary>
        private List<int> GetWPKListFromDataTable(IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable dtEmployee)
        {
            if (dtEmployee == null)
            {
                throw new ArgumentNullException("Datatable is null.");
            }

            List<int> lsWPK = new List<int>();

            foreach (IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow drEmployee in dtEmployee.Rows)
            {
                lsWPK.Add(drEmployee.lngWPKEmployee);
            }

            return lsWPK;
        }

        /// <summary>
        /// Builds one leaver record per row, holding the portal employee key and the leave date.
        /// </summary>
        private List<EmployeeLeaver> GetEmployeeLeaverListFromDataTable(IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable dtEmployee)
        {
            if (dtEmployee == null)
            {
                throw new ArgumentNullException("Datatable is null.");
            }

            EmployeeLeaver leaver = new EmployeeLeaver();
            List<EmployeeLeaver> lsLeavers = new List<EmployeeLeaver>();

            foreach (IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow drEmployee in dtEmployee.Rows)
            {
                // A fresh object is created for each row so the entries in the list never share
                // one instance.
                leaver = new EmployeeLeaver();
                leaver.lngWPKEmployee = drEmployee.lngWPKEmployee;
                leaver.dtmLeaveDate = drEmployee.dtmLeaveDate;
                lsLeavers.Add(leaver);
            }

            return lsLeavers;
        }

        /// <summary>
        /// Requests P60s for all active employees of a company. Returns an empty Job when the
        /// lookup fails or finds no rows, and otherwise returns the Job from CreateP60Report.
        /// </summary>
        public Job UploadP60sToPortalByCompanyForTaxPeriod(int intFKCompany, int lngWPKCompany, bool vblnDetailedOutputLog, int vlngFKSoftwareSubmittingUser, ref List<clsBLLMessage> rlsMessages)
        {
            if (intFKCompany <= 0)
            {
                throw new ArgumentNullException("Company ID is null.");
            }
            if (vlngFKSoftwareSubmittingUser <= 0)
            { 
                throw new ArgumentNullException("User ID is null.");
            }
            
            Job job = new Job();
            Sync objSync = new Sync();
            IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable dtEmployee = new IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable();
            VALRAVAN.clsEmployee objEmployee = new VALRAVAN.clsEmployee();
            // Only active employees are loaded, unlike the P45 path, which loads leavers for one
            // period.
            if (objEmployee.GetRowsByFKCompanyFilterActiveEmployees(intFKCompany, ref dtEmployee))
            {
                if (dtEmployee.Rows.Count > 0)
                {
                    List<int> lsWPKEmployee = this.GetWPKListFromDataTable(dtEmployee);
                    job = this.CreateP60Report(lngWPKCompany, lsWPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages);                    
                } 
            }
            else
            {
                // Same guard as the P45 path, so the note is skipped when an Error_Rollback
                // message is already on the list.
                if (rlsMessages.Where(m => m.MessageType == clsEnum.enmMessageType.Error_Rollback).Count() == 0)
                {
                    rlsMessages.Add(new clsBLLMessage("No P60s to submit for this company.", clsEnum.enmMessageType.Information));
                }
            }            

            return job;
        }

        /// <summary>
        /// Wraps one employee key in a list so it can reuse the company-level P60 call. Both portal
        /// keys and the user ID must be positive.
        /// </summary>
        public Job UploadP60ToPortalByEmployee(int lngWPKEmployee, int lngWPKCompany, int vlngFKSoftwareSubmittingUser,
            ref List<clsBLLMessage> rlsMessages)
        {
            if (lngWPKEmployee <= 0 || lngWPKCompany <= 0)
            {
                throw new ArgumentNullException();
            }
            if (vlngFKSoftwareSubmittingUser <= 0)
            {
                throw new ArgumentNullException();
            }
            List<int> lsWPKEmployee = new List<int> { lngWPKEmployee };
            var job = this.CreateP60Report(lngWPKCompany, lsWPKEmployee, vlngFKSoftwareSubmittingUser, ref rlsMessages);
            return job;
        }

        /// <summary>
        /// Posts employee keys to a release URI built from the company's portal key. After a
        /// successful submission, the Job is always deserialized from the reply, and an outcome
        /// other than "SUCCESS" adds an Error_Rollback message but still returns that Job. If the
        /// submission fails, the empty Job created at the start is returned.
        /// </summary>
        public Job CreateP60Report(int intWPKCompany, List<int> lsWFKEmployee, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            string strJsonResult = "";
            string strURI = "";
            string strResult = "";
            Job job = new Job();

            try
            {
                strURI = clsWebApi.GetAPIURI() + "Companies/" + intWPKCompany + "/P60s/Release?intTaxYear=1819";
                if (clsWebApi.SubmitObjectToPortal(lsWFKEmployee, intFKUser, strURI, Action.POST, ref strJsonResult, ref strResult, ref rlsMessage))
                {
                    job = JsonConvert.DeserializeObject<Job>(strJsonResult);

                    if (strResult != "SUCCESS")
                    {
                        rlsMessage.Add(new clsBLLMessage("P60 Upload Error", clsEnum.enmMessageType.Error_Rollback));
                    }
                }
            }
            catch (System.Net.WebException ex)
            {
                // Only WebException is caught and rethrown; other exceptions propagate without
                // passing through a handler.
                throw ex;
            }
           
            return job;
        }

        #endregion

    }
}
