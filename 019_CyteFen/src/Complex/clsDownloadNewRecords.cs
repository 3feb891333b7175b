/*
 * Brings records created on the web portal into the local payroll database in two stages.
 * Retrieval asks the portal's web API for new companies, employees and child entities, stores each
 * one as an XML-serialised staging row in tblTempNewRecord, and posts the web keys back with a
 * sync state. Accepting a staging row sends it, by entity name, to a handler that rebuilds a typed
 * data row, maps web keys to local keys and saves it. Rejecting a row only reports it and marks
 * it. A by-ref List of NewRecordsKeysAndSyncState collects every acknowledgement, and each staging
 * row's update and process states record how far it has got between runs.
 */
using System;
using System.Collections.Generic;
using VALRAVAN;
using clsEnum = VALRAVAN.clsEnum;
using VALRAVAN.Classes.WebAPI.Standard;
using IXVENOR.Datasets.Standard;
using IXVENOR;
using System.Xml.Serialization;
using System.IO;
using System.Xml.Linq;
using System.Linq;
using System.Data;
using Newtonsoft.Json;
using GalneRen;
using GalneRen.Portal;
using GalneRen.WebResponse;
using GalneRen.Payroll;
using VALRAVAN.Classes.WebAPI.Complex;
using CyteFen;
using Portal = GalneRen.Portal;
using Payroll = GalneRen.Payroll;
using Action = GalneRen.WebResponse.Enums.Action;

namespace CyteFen.Complex
{
    /// <summary>
    /// Declares no fields. Each method creates the helper objects it needs, so two calls on one
    /// instance share nothing except the lists and message collections their callers pass in by
    /// ref.
    /// </summary>
    public class clsDownloadNewRecords
    {
        #region Public Subs and Functions

        /// <summary>
        /// Saves every accepted staging row through ProcessTempNewRecord, then sends one
        /// acknowledgement for the whole batch. The result is overwritten for each row that saves
        /// and again after the portal call. With two rows where only the first saves, it holds that
        /// row's UpdateLocalState result. If the portal then accepts the list, it becomes the
        /// result of UpdateSyncProcessStateInLocalDB instead.
        /// </summary>
        public bool ProcessAcceptedTempNewRecord(int lngFKUser, dstTempNewRecord.tblTempNewRecordDataTable dtTempNewRecord, ref List<clsBLLMessage> rlsMessage)
        {
            // Stays false when no row saves. In that case the entry list is empty, and
            // UpdateListOfKeysAndSyncStateInPortal returns false for an empty list without calling
            // the portal.
            bool functionReturnValue = false;
            // The per-entity handlers fill this list across all rows. It includes entries added by
            // a company or employee graph even when another part of that graph failed to save. It
            // is sent in a single portal call after the loop.
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();

            try
            {
                foreach (dstTempNewRecord.tblTempNewRecordRow drTempNewRecord in dtTempNewRecord)
                {
                    // A row whose handler returns false gets no state change here, but any entries
                    // the handler already added still go to the portal. For a row that saves, the
                    // process state is written first, and UpdateLocalState then records
                    // DownloadedSuccessfully. UpdateLocalState writes DownloadProcessedAtThisEnd
                    // again, but only after its own update-state write succeeds.
                    if (ProcessTempNewRecord(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage))
                    {
                        // Update the temp record process state with meaning we have been correctly processed at this end for creating the temp record.
                        objTempNewRecord.UpdateTempNewRecordProcessState(drTempNewRecord.lngPKTempNewRecord, Payroll.Enums.SyncProcessState.DownloadProcessedAtThisEnd);
                        // Update the local state with meanng in the process of being downloaded AND correctly downloaded.
                        functionReturnValue = UpdateLocalState(drTempNewRecord.lngPKTempNewRecord, Payroll.Enums.SyncState.DownloadedSuccessfully);
                    }
                }

                // Now update the portal to set the SyncProcessState on the corresponding record.
                if (UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage))
                {
                    // Only entries that carry a staging key move to UploadProcessedByPortal. Those
                    // entries come from UpdateEntityPrimaryKeyInTempNewRecord. Children saved
                    // inside a graph carry staging key 0 and are skipped. When the portal call
                    // fails, the rows stay in DownloadProcessedAtThisEnd, which is the state
                    // CleanUpTempNewRecordsAlreadyProcessed looks for before the next retrieval.
                    functionReturnValue = UpdateSyncProcessStateInLocalDB(lsNewRecordsKeysAndSyncState, Payroll.Enums.SyncProcessState.UploadProcessedByPortal, ref rlsMessage);
                }

            }
            catch (Exception)
            {
                throw;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Reports rejected staging rows to the portal with sync state SynchronisedSuccessfully and
        /// row state Rejected. Only after the portal accepts that list does it mark them rejected
        /// locally through SetLocalStateToRejected. If the portal call fails, or the list is empty,
        /// no staging row changes and the method returns false.
        /// </summary>
        public bool ProcessRejectedTempNewRecords(int lngFKUser, dstTempNewRecord.tblTempNewRecordDataTable dtTempNewRecord, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = false;
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();

            try
            {
                // Examine the record to get the key and determine the build 
                // Build the list of keys and sync states
                foreach (dstTempNewRecord.tblTempNewRecordRow drTempNewRecord in dtTempNewRecord)
                {
                    // Entity names are compared exactly, case included, against the names the
                    // Save...ToTempNewRecord methods wrote. Company and Employee rows hold a whole
                    // graph in strXMLData, so the graph is deserialised and each contained entity
                    // gets its own entry. Rows of every other entity name map to exactly one
                    // entry.
                    if (drTempNewRecord.strEntityName == "Company")
                    {
                        // Rejected companies need to split the Company record.  
                        BuildNewRecordsAndSyncStateListFromComplexCompanyModel(drTempNewRecord.strXMLData, ref lsNewRecordsKeysAndSyncState);
                    }
                    else if (drTempNewRecord.strEntityName == "Employee")
                    {
                        // Rejected employees need to split the Employee record.  
                        BuildNewRecordsAndSyncStateListFromComplexEmployeeModel(drTempNewRecord.strXMLData, ref lsNewRecordsKeysAndSyncState);
                    }
                    else
                    {
                        // All other entities are in one table, so a simple record to list will be fine.
                        AddToNewRecordsRowSyncStateList(drTempNewRecord, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);
                    }

                }

                // Now update the portal to set the SyncProcessState on the corresponding record.
                if (UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage))
                {
                    // Runs only after the portal has confirmed the list, so a refused or failed
                    // acknowledgement leaves every staging row in the batch in its earlier state.
                    functionReturnValue = SetLocalStateToRejected(dtTempNewRecord, ref rlsMessage);
                }

            }
            catch (Exception)
            {
                throw;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Deserialises a company graph from its staging XML and adds one Rejected entry per
        /// contained entity. That covers the company, its single CompanySetting, every child
        /// collection, and each employee followed by that employee's pension funds. Local keys are
        /// taken from the deserialised objects as they were stored at download time. The
        /// CompanySetting entry uses local key 0, and every entry has staging key 0.
        /// </summary>
        private void BuildNewRecordsAndSyncStateListFromComplexCompanyModel(string strXMLData, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState)
        {

            clsCompany objCompany = new clsCompany();
            CompanyComplete objCompanyDeserialize = new CompanyComplete();

            // Deserialize to a Company object passing WPK 
            objCompanyDeserialize = (CompanyComplete)clsWeb.DeserialiseXMLStringToObject(strXMLData, typeof(CompanyComplete));

            // The company entry carries both the local and the web company keys found in the
            // stored graph.
            AddToNewRecordsRowSyncStateList("Company", objCompanyDeserialize.Company.lngPKCompany, objCompanyDeserialize.Company.lngWPKCompany, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);
            AddToNewRecordsRowSyncStateList("CompanySetting", 0, objCompanyDeserialize.CompanySetting.lngWPKCompanySetting, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (AEGroup oAEGroup in objCompanyDeserialize.AEGroups)
                AddToNewRecordsRowSyncStateList("AEGroup", oAEGroup.lngPKAEGroup, oAEGroup.lngWPKAEGroup, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (PaymentSource oPaymentSource in objCompanyDeserialize.PaymentSources)
                AddToNewRecordsRowSyncStateList("PaymentSource", oPaymentSource.lngPKPaymentSource, oPaymentSource.lngWPKPaymentSource, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (Division oDivision in objCompanyDeserialize.Divisions)
                AddToNewRecordsRowSyncStateList("Division", oDivision.lngPKDivision, oDivision.lngWPKDivision, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (Department oDepartment in objCompanyDeserialize.Departments)
                AddToNewRecordsRowSyncStateList("Department", oDepartment.lngPKDepartment, oDepartment.lngWPKDepartment, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (VALRAVAN.Classes.WebAPI.Standard.Location oLocation in objCompanyDeserialize.Locations)
                AddToNewRecordsRowSyncStateList("Location", oLocation.lngPKLocation, oLocation.lngWPKLocation, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (PayrollGroup oPayrollGroup in objCompanyDeserialize.PayrollGroups)
                AddToNewRecordsRowSyncStateList("PayrollGroup", oPayrollGroup.lngPKPayrollGroup, oPayrollGroup.lngWPKPayrollGroup, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (EOYTotal oEOYTotal in objCompanyDeserialize.EOYTotals)
                AddToNewRecordsRowSyncStateList("EOYTotal", oEOYTotal.lngPKEOYTotal, oEOYTotal.lngWPKEOYTotal, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (AdditionDeduction oAdditionDeduction in objCompanyDeserialize.AdditionDeductions)
                AddToNewRecordsRowSyncStateList("AdditionDeduction", oAdditionDeduction.lngPKAdditionDeduction, oAdditionDeduction.lngWPKAdditionDeduction, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (PensionFund oPensionFund in objCompanyDeserialize.PensionFunds)
                AddToNewRecordsRowSyncStateList("Pension", oPensionFund.lngPKPensionFund, oPensionFund.lngWPKPensionFund, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            // Employees are nested graphs inside the company graph, so each employee's pension
            // funds are listed straight after that employee.
            foreach (EmployeeComplete oComplex in objCompanyDeserialize.Employees)
            {
                AddToNewRecordsRowSyncStateList("Employee", oComplex.Employee.lngPKEmployee, oComplex.Employee.lngWPKEmployee, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);
                foreach (EmployeePensionFund oEmployeePensionFund in oComplex.EmployeePensionFunds)
                    AddToNewRecordsRowSyncStateList("Pension", oEmployeePensionFund.lngPKEmployeePensionFund, oEmployeePensionFund.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);
            }

        }

        /// <summary>
        /// Applies the same expansion to a standalone employee graph: one entry for the employee,
        /// then one for each of its pension funds, all with staging key 0.
        /// </summary>
        private void BuildNewRecordsAndSyncStateListFromComplexEmployeeModel(string strXMLData, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState)
        {

            clsEmployee objEmployee = new clsEmployee();
            EmployeeComplete objEmployeeDeserialize = new EmployeeComplete();

            // Deserialize to a Employee object passing WPK 
            objEmployeeDeserialize = (EmployeeComplete)clsWeb.DeserialiseXMLStringToObject(strXMLData, typeof(EmployeeComplete));

            AddToNewRecordsRowSyncStateList("Employee", objEmployeeDeserialize.Employee.lngPKEmployee, objEmployeeDeserialize.Employee.lngWPKEmployee, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

            foreach (EmployeePensionFund oEmployeePensionFund in objEmployeeDeserialize.EmployeePensionFunds)
                AddToNewRecordsRowSyncStateList("Pension", oEmployeePensionFund.lngPKEmployeePensionFund, oEmployeePensionFund.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Rejected, ref lsNewRecordsKeysAndSyncState);

        }

        /// <summary>
        /// Marks each rejected staging row DownloadRejected through UpdateLocalState, which also
        /// sets the process state to DownloadProcessedAtThisEnd. It then overwrites the process
        /// state with UploadProcessedByPortal. That second write must come after the first, because
        /// a row left in DownloadProcessedAtThisEnd would be picked up by
        /// CleanUpTempNewRecordsAlreadyProcessed and reported to the portal as Downloaded.
        /// </summary>
        private bool SetLocalStateToRejected(dstTempNewRecord.tblTempNewRecordDataTable dtTempNewRecord, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = false;
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();
            string strCompanyName = "";

            foreach (dstTempNewRecord.tblTempNewRecordRow drTempNewRecord in dtTempNewRecord)
            {
                // Make sure the temp record is set to rejected on the download side
                if (UpdateLocalState(drTempNewRecord.lngPKTempNewRecord, Payroll.Enums.SyncState.DownloadRejected))
                {
                    // Reached only when both the update state and the first process-state write
                    // succeeded. The information message is added only if this second
                    // process-state write also succeeds.
                    if (objTempNewRecord.UpdateTempNewRecordProcessState(drTempNewRecord.lngPKTempNewRecord, Payroll.Enums.SyncProcessState.UploadProcessedByPortal))
                    {
                        strCompanyName = clsCompany.GetCompanyNameByWPK(drTempNewRecord.lngWPKCompany);
                        // The heading is the entity name plus "update rejected", the source is the
                        // company name looked up by the row's company web key, and the text ends
                        // with the row's description.
                        rlsMessage.Add(new clsBLLMessage(drTempNewRecord.strEntityName + " update rejected", strCompanyName, drTempNewRecord.strEntityDescription + " rejected.", clsEnum.enmMessageType.Information));
                    }
                }

            }

            return functionReturnValue;

        }

        /// <summary>
        /// Writes the staging row's update state first. Only when that write succeeds does it set
        /// the process state to DownloadProcessedAtThisEnd. The result is the outcome of the second
        /// write, or false when the first write fails, so a true result means both columns moved
        /// together.
        /// </summary>
        private bool UpdateLocalState(int lngPKTempNewRecord, Payroll.Enums.SyncState lngenmSyncState)
        {
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();
            bool functionReturnValue = false;

            try
            {
                if (objTempNewRecord.UpdateNewRecordUpdateState(lngPKTempNewRecord, lngenmSyncState))
                {
                    // Note: Only update the process state when we have successfully updated the temp new record state (above)
                    // This means we have processed it at this end only.
                    functionReturnValue = objTempNewRecord.UpdateTempNewRecordProcessState(lngPKTempNewRecord, Payroll.Enums.SyncProcessState.DownloadProcessedAtThisEnd);
                }
            }
            catch (Exception)
            {
                throw;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Retrieves everything the portal holds for the user. It first flushes earlier
        /// acknowledgements, then fetches company graphs, employee graphs and child entities, in
        /// that order. Each fetch catches its own WebException and turns it into a warning, so one
        /// failing endpoint does not stop the later ones. None of the fetch results is checked
        /// here.
        /// </summary>
        public void RetrieveNewRecordsFromPortal(int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {

            // A user key of zero or below throws before any portal or database call is made.
            if (lngFKUser <= 0) throw new System.ArgumentNullException("User key is null.");

            // See if we need to flush any records that have already been down loaded before.
            if (CleanUpTempNewRecordsAlreadyProcessed(lngFKUser, ref rlsMessage) == false) return;  // needed a clean at this end of any tempNewRecords already processed before.  Abort if there was a problem

            // Obtain all new records by entity type
            RetrieveNewCompanyComplete(lngFKUser, ref rlsMessage);

            // Employees are fetched after companies. Each fetch posts its own acknowledgement
            // list, independent of the others.
            RetrieveNewEmployeeComplete(lngFKUser, ref rlsMessage);
            // This method just goes and gets the 'child' entities.
            RetrieveRemainingNewChildentityRecords(lngFKUser, ref rlsMessage);

        }

        /// <summary>
        /// Retrieves records for one company, guarded by a portal transaction record. After the
        /// clean-up, it stops without creating a transaction if the company is already being
        /// synchronised, or if a transaction is still in progress for it. Otherwise it creates a
        /// transaction, fetches employee graphs and child entities filtered by the company's web
        /// key, and closes the transaction as successful or failed. Company graphs themselves are
        /// not fetched on this path.
        /// </summary>
        public void RetrieveNewRecordsFromPortalByCompany(int lngPKCompany, string strCompanyName, int lngWFKCompany, int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            // A user key of zero or below throws before any lock check is made or any transaction
            // is created.
            if (lngFKUser <= 0) throw new System.ArgumentNullException();

            // Cleared when either fetch returns true. Both fetch helpers start at true, so an
            // empty reply also clears it. The transaction is set to failed only when each of the
            // two fetches either hit a WebException, had its acknowledgement refused, or had
            // nothing to acknowledge.
            bool blnNoRecordsReturned = true;

            // The clean-up runs before the lock checks. If it returns false, the method returns at
            // once and no transaction is created.
            if (CleanUpTempNewRecordsAlreadyProcessed(lngFKUser, ref rlsMessage) == false) return;

            // FIRST check to see if there's already an attempt by another user to sync this company 
            if (clsCompany.IsCompanyAlreadyMigratedForPortalSynchroniseByWPK(lngWFKCompany, ref rlsMessage)) return;

            // Check to see if there are any remaining portal transactions for given company either success or failure.
            if (clsMain.IsTransactionInProgressForCompany(lngPKCompany))
            {
                // The warning names the company and explains how to release the lock. The method
                // then returns without creating a transaction.
                rlsMessage.Add(new clsBLLMessage("Sync in progress", "", strCompanyName + " has a submission already in progress. To unlock this company go to Portal > Clear Portal Lock.", VALRAVAN.clsEnum.enmMessageType.Warning));
                return;
            }

            // CreatePortalTransaction fills this key through ref. A value of zero or below after
            // the call means no transaction row exists, and the method throws before any download
            // starts.
            int lngPortalTransactionPK = 0;
            // Create a new transaction in tblPortalTransaction
            clsMain.CreatePortalTransaction("Retrieve for company: " + strCompanyName, lngFKUser, lngPKCompany, ref lngPortalTransactionPK, ref rlsMessage);

            if (lngPortalTransactionPK <= 0) throw new System.InvalidOperationException();

            // Retrieval of new records is company specific.

            // STEP 1 - Employees
            if (RetrieveNewEmployeeComplete(lngWFKCompany, lngFKUser, ref rlsMessage))
                blnNoRecordsReturned = false;


            // STEP 2 - remaining entities
            if (RetrieveRemainingNewChildentityRecords(lngWFKCompany, lngFKUser, ref rlsMessage))
                blnNoRecordsReturned = false;

            // Sets the transaction to failed when neither fetch cleared the flag, and to
            // successful otherwise, so a transaction created above is closed one way or the other.
            if (blnNoRecordsReturned == true)
            {
                clsMain.SetTransactionToFailed(lngPortalTransactionPK, ref rlsMessage);
            }
            else
                clsMain.SetPortalTransactionToSuccessful(lngPortalTransactionPK, ref rlsMessage);

        }

        // Check to see if there are any procesed tempNewRecords which were downloaded at a previous attempt.   Since then, 
        // the site admin may have hit the 'PortalTransaction failed' button or the field technician did 'On-Portal Sync'.
        private bool CleanUpTempNewRecordsAlreadyProcessed(int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            // Starts true and becomes false only when the portal accepted the list but a staging
            // row's process state could not be moved on. An empty list, a refused acknowledgement,
            // or a WebException reported as a warning all leave it true, so the retrieval callers
            // carry on in each of those cases.
            bool functionReturnValue = true;
            clsTempNewRecord oTempNwRecord = new clsTempNewRecord();
            clsDownloadNewRecords objDownloadNewRecords = new clsDownloadNewRecords();

            try
            {
                // Get list of all tempNewrecord where enmSyncProcessState = 1 (downloaded at this end)
                List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();
                dstTempNewRecord.tblTempNewRecordDataTable dtTempNewRecord = new dstTempNewRecord.tblTempNewRecordDataTable();
                // The lookup is given only the process state, not the user key, so every staging
                // row left in DownloadProcessedAtThisEnd is collected. A false return from the
                // lookup goes straight to the portal step with an empty list, which then does
                // nothing.
                if (oTempNwRecord.GetRowsByEnumProcessState((int)Payroll.Enums.SyncProcessState.DownloadProcessedAtThisEnd, ref dtTempNewRecord))
                {
                    foreach (dstTempNewRecord.tblTempNewRecordRow drTempNewRecord in dtTempNewRecord)
                    {
                        // Entries built from the staging row carry its staging key. That key is
                        // what lets UpdateSyncProcessStateInLocalDB move exactly these rows to
                        // UploadProcessedByPortal afterwards.
                        AddToNewRecordsRowSyncStateList(drTempNewRecord, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                    }
                }

                // Tell the portal that its been sunk successfully.
                if (UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage))
                {
                    functionReturnValue = UpdateSyncProcessStateInLocalDB(lsNewRecordsKeysAndSyncState, Payroll.Enums.SyncProcessState.UploadProcessedByPortal, ref rlsMessage);
                }

            }
            catch (Exception E)
            {
                throw;
            }

            return functionReturnValue;

        }

        /// <summary>
        /// Fetches every new company graph the portal returns for the user, stores each graph as
        /// one staging row, and acknowledges the rows that were stored. It returns nothing. Web
        /// errors become warnings in rlsMessage, the acknowledgement result is ignored, and any
        /// other exception propagates to the caller.
        /// </summary>
        private void RetrieveNewCompanyComplete(int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            string strJSONNewRecords = "";
            // The endpoint path is appended directly to the base address returned by GetAPIURI.
            string uri = clsWebApi.GetAPIURI() + "/Company/GetComplete";
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();

            try
            {

                //Call Portal to get JSON data
                clsWebApi.ReturnObjectFromPortal(ref strJSONNewRecords, lngFKUser, uri, Action.GetAll, ref rlsMessage);


                //Save to temp new record row by row, as new method with object owner and get status in return for success
                if (strJSONNewRecords.Length > 0)
                {

                    // Reached only for a non-empty reply; an empty reply saves nothing and sends
                    // no acknowledgement. The JSON is read as an array of CompanyComplete graphs.
                    List<CompanyComplete> objDownloads = JsonConvert.DeserializeObject<List<CompanyComplete>>(strJSONNewRecords);
                    // Adds Migrated/Downloaded entries only for graphs whose staging row saved, so
                    // the portal receives no acknowledgement for a graph that failed to stage.
                    SaveCompanyCompleteToTempNewRecord(objDownloads, ref lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                    // Now update the portal to set the SyncProcessState on the corresponding record.
                    UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                }

            }
            catch (System.Net.WebException wex)
            {
                // A WebException, such as a not-found reply, is kept as a warning instead of being
                // thrown. That lets RetrieveNewRecordsFromPortal go on to its next fetch.
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Catch the not found error
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Follows the same pattern as RetrieveNewCompanyComplete, for employee graphs across all
        /// companies: fetch, stage each graph under the entity name Employee, acknowledge, and turn
        /// web errors into warnings. It returns nothing.
        /// </summary>
        private void RetrieveNewEmployeeComplete(int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            string strJSONNewRecords = "";

            string uri = clsWebApi.GetAPIURI() + "/Employee/GetComplete";
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();

            try
            {

                //Call Portal to get JSON data
                clsWebApi.ReturnObjectFromPortal(ref strJSONNewRecords, lngFKUser, uri, Action.GetAll, ref rlsMessage);


                // A reply of length zero skips both staging and acknowledgement.
                if (strJSONNewRecords.Length > 0)
                {
                    // Each element is a full employee graph that includes the employee's pension
                    // funds, and each graph becomes one staging row.
                    List<EmployeeComplete> objDownloads = JsonConvert.DeserializeObject<List<EmployeeComplete>>(strJSONNewRecords);
                    SaveEmployeeCompleteToTempNewRecord(objDownloads, ref lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                    // Now update the portal to set the SyncProcessState on the corresponding record.
                    UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);
                }

            }
            catch (System.Net.WebException wex)
            {
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Catch the not found error
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Company-filtered employee fetch used by RetrieveNewRecordsFromPortalByCompany. The
        /// result starts true and changes only through the acknowledgement or a WebException. An
        /// empty reply therefore returns true, a non-empty reply returns whether the portal
        /// accepted a non-empty list, and a web error returns false.
        /// </summary>
        private bool RetrieveNewEmployeeComplete(int lngWFKCompany, int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = true;
            string strJSONNewRecords = "";


            // The company's web key is appended as the WFK query value. For example, a key of 57
            // gives the path /Employee/GetCompleteByWFKCompany?WFK=57.
            string uri = clsWebApi .GetAPIURI()  + "/Employee/GetCompleteByWFKCompany?WFK=" + lngWFKCompany;
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();

            try
            {

                //Call Portal to get JSON data
                clsWebApi.ReturnObjectFromPortal(ref strJSONNewRecords, lngFKUser, uri, Action.GetAll, ref rlsMessage);


                //Save to temp new record row by row, as new method with object owner and get status in return for success
                if (strJSONNewRecords.Length > 0)
                {

                    List<EmployeeComplete> objDownloads = JsonConvert.DeserializeObject<List<EmployeeComplete>>(strJSONNewRecords);
                    // If no graph stages, the entry list stays empty and the acknowledgement that
                    // follows returns false, which becomes this method's result.
                    SaveEmployeeCompleteToTempNewRecord(objDownloads, ref lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                    // Now update the portal to set the SyncProcessState on the corresponding record.
                    functionReturnValue = UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);
                }

            }
            catch (System.Net.WebException wex)
            {
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Makes this step count as having returned nothing when
                // RetrieveNewRecordsFromPortalByCompany decides the transaction outcome.
                functionReturnValue = false;
                // Catch the not found error
            }
            catch (Exception)
            {
                throw;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Fetches the remaining new child entities in one reply and stages each entity as its own
        /// row. Unlike the company and employee fetches, the reply is a single ChildEntityComplete
        /// object holding one list per entity type, not an array. Web errors become warnings, and
        /// the acknowledgement result is ignored.
        /// </summary>
        private void RetrieveRemainingNewChildentityRecords(int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {

            string strJSONNewRecords = "";
            string uri = clsWebApi .GetAPIURI()  + "Company/GetAllNewChildEntities";
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();


            try
            {

                //Call Portal to get JSON data
                clsWebApi.ReturnObjectFromPortal(ref strJSONNewRecords, lngFKUser, uri, Action.GetAll, ref rlsMessage);


                //Save to temp new record row by row, as new method with object owner and get status in return for success
                if (strJSONNewRecords.Length > 0)
                {

                    // Deserialised as one object; SaveChildEntityCompleteToTempNewRecord then
                    // stages each of its lists separately.
                    ChildEntityComplete objDownloads = JsonConvert.DeserializeObject<ChildEntityComplete>(strJSONNewRecords);
                    SaveChildEntityCompleteToTempNewRecord(objDownloads, ref lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                    // Now update the portal to set the SyncProcessState on the corresponding record.
                    UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);
                }
            }
            catch (System.Net.WebException wex)
            {
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Catch the not found error
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Company-filtered form of the child-entity fetch, with the same return rules as the
        /// company-filtered employee fetch. It returns true for an empty reply or an accepted
        /// acknowledgement. It returns false for a refused or empty acknowledgement or a web error.
        /// </summary>
        private bool RetrieveRemainingNewChildentityRecords(int lngWFKCompany, int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = true;
            string strJSONNewRecords = "";


            // The company's web key goes in the WFK query value, just as in the company-filtered
            // employee fetch.
            string uri = clsWebApi .GetAPIURI()  + "Company/GetAllNewChildEntities?WFK=" + lngWFKCompany;
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState = new List<NewRecordsKeysAndSyncState>();

            try
            {

                //Call Portal to get JSON data
                clsWebApi.ReturnObjectFromPortal(ref strJSONNewRecords, lngFKUser, uri, Action.GetAll, ref rlsMessage);


                //Save to temp new record row by row, as new method with object owner and get status in return for success
                if (strJSONNewRecords.Length > 0)
                {

                    ChildEntityComplete objDownloads = JsonConvert.DeserializeObject<ChildEntityComplete>(strJSONNewRecords);
                    SaveChildEntityCompleteToTempNewRecord(objDownloads, ref lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                    // Now update the portal to set the SyncProcessState on the corresponding record.
                    functionReturnValue = UpdateListOfKeysAndSyncStateInPortal(lsNewRecordsKeysAndSyncState, lngFKUser, ref rlsMessage);

                }
            }
            catch (System.Net.WebException wex)
            {
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Tells RetrieveNewRecordsFromPortalByCompany that this step returned nothing.
                functionReturnValue = false;
                // Catch the not found error
            }
            catch (Exception ex)
            {
                throw;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Sends the collected keys and sync states to the portal's UpdateKeysAndSyncState endpoint
        /// with Action.Sync. It returns true only when the submit call itself returns true and the
        /// reply text is exactly SUCCESS. A WebException becomes a warning and a false result, and
        /// any other exception is rethrown. Callers treat false as a reason not to advance local
        /// process states.
        /// </summary>
        private bool UpdateListOfKeysAndSyncStateInPortal(List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, int lngFKUser, ref List<clsBLLMessage> rlsMessage)
        {

            string strJSONNewRecords = "";
            string result = "";
            string uri = clsWebApi .GetAPIURI()  + "UpdateKeysAndSyncState";
            clsBLLMessage objMessage = new clsBLLMessage();
            List<clsBLLMessage> lsMessage = new List<clsBLLMessage>();
            bool blnTransactionSuccess = true;

            try
            {
                // An empty list returns false without calling the portal. Callers that advance
                // local state only on true therefore do nothing for an empty batch.
                if (lsNewRecordsKeysAndSyncState.Count == 0) return false;  // Nothing to do.

                if(clsWebApi.SubmitObjectToPortal(lsNewRecordsKeysAndSyncState, lngFKUser, uri, Action.Sync, ref strJSONNewRecords, ref result, ref rlsMessage))
                {
                    // A submit call that returns false, a reply that is not "SUCCESS", or an
                    // exception clears blnTransactionSuccess.
                    if (result != "SUCCESS")
                    {
                        // Added when the portal answered but not with SUCCESS. The comparison is
                        // case-sensitive, so a reply such as "success" also lands here.
                        rlsMessage.Add(new clsBLLMessage("Error", "", "Failed to update portal with record's download state.", VALRAVAN.clsEnum.enmMessageType.Warning));
                        blnTransactionSuccess = false;
                    }
                }
                else
                    blnTransactionSuccess = false;

            }
            catch (System.Net.WebException wex)
            {
                // The WebException message is passed on as a warning, and the caller sees false,
                // just as for a refused reply.
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                blnTransactionSuccess = false;
                // Catch the not found error
            }
            catch (Exception ex)
            {
                blnTransactionSuccess = false;
                throw;
            }

            return blnTransactionSuccess;
        }

        /// <summary>
        /// Stages every list in a child-entity reply as one staging row per entity, each tagged
        /// with the name of the downloading user. The lists are staged in a fixed order ending with
        /// employee pension funds. That order only affects the staging rows and the acknowledgement
        /// entries, because nothing is written to the entity tables until a row is accepted.
        /// </summary>
        private void SaveChildEntityCompleteToTempNewRecord(ChildEntityComplete ObjChildEntityComplete, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            Company Company = new Company();
            NewRecordsKeysAndSyncState obj = new NewRecordsKeysAndSyncState();
            string strDownloadedByUser = "";

            try
            {
                // The user name is looked up once and stored on every staging row as
                // strDownloadedByUser.
                strDownloadedByUser = clsUser.GetUserNamebyPKUser(lngFKUser);

                SaveCompanySettingsToTempNewRecord(ObjChildEntityComplete.CompanySettings, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveAEGroupsToTempNewRecord(ObjChildEntityComplete.AEGroups, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveDivisionsToTempNewRecord(ObjChildEntityComplete.Divisions, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveDepartmentsToTempNewRecord(ObjChildEntityComplete.Departments, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveLocationsToTempNewRecord(ObjChildEntityComplete.Locations, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SavePayrollGroupsToTempNewRecord(ObjChildEntityComplete.PayrollGroups, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveEOYTotalsToTempNewRecord(ObjChildEntityComplete.EOYTotals, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SaveAdditionDeductionsToTempNewRecord(ObjChildEntityComplete.AdditionDeductions, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SavePaymentSourcesToTempNewRecord(ObjChildEntityComplete.PaymentSources, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                SavePensionFundsToTempNewRecord(ObjChildEntityComplete.PensionFunds, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);
                // Employee pension funds look up their company through the local employee table,
                // so a fund whose employee is not stored locally yet is staged with company key 0.
                SaveEmployeePensionFundsToTempNewRecord(ObjChildEntityComplete.EmployeePensionFunds, strDownloadedByUser, ref lsNewRecordsKeysAndSyncState, ref lsMessage);

            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages each company graph as a single row named Company. The company's web key serves
        /// both as the row's web key and as its company key. Only when that row saves are entries
        /// added for the company, its CompanySetting, each child collection, and each employee with
        /// its pension funds, all with local key 0, staging key 0, Migrated and Downloaded.
        /// </summary>
        private void SaveCompanyCompleteToTempNewRecord(List<CompanyComplete> lsCompanyComplete, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            Company Company = new Company();
            NewRecordsKeysAndSyncState obj = new NewRecordsKeysAndSyncState();
            string strDownloadedByUser = "";

            try
            {

                strDownloadedByUser = clsUser.GetUserNamebyPKUser(lngFKUser);

                foreach (CompanyComplete cc in lsCompanyComplete)
                {
                    // The whole CompanyComplete object is serialised into the row, and it is this
                    // object that CopyTempNewRecordCompanyComplete deserialises when the row is
                    // accepted.
                    if (SaveTempNewRecord(cc.Company.lngWPKCompany, strDownloadedByUser, "Company", cc.Company.strCompanyName, "", cc, cc.Company.lngWPKCompany, ref lsMessage))
                    {
                        // Not really required by this part, but it's here for completeness.
                        AddToNewRecordsRowSyncStateList("Company", 0, cc.Company.lngWPKCompany, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        // A graph holds one CompanySetting, not a list, so this adds exactly one
                        // entry.
                        AddToNewRecordsRowSyncStateList("CompanySetting", 0, cc.CompanySetting.lngWPKCompanySetting, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (AdditionDeduction oAdditionDeduction in cc.AdditionDeductions)
                            AddToNewRecordsRowSyncStateList("AdditionDeduction", 0, oAdditionDeduction.lngWPKAdditionDeduction, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (AEGroup oAEGroup in cc.AEGroups)
                            AddToNewRecordsRowSyncStateList("AEGroup", 0, oAEGroup.lngWPKAEGroup, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (Division oDivision in cc.Divisions)
                            AddToNewRecordsRowSyncStateList("Division", 0, oDivision.lngWPKDivision, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (Department oDepartments in cc.Departments)
                            AddToNewRecordsRowSyncStateList("Department", 0, oDepartments.lngWPKDepartment, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (EOYTotal oEOYTotal in cc.EOYTotals)
                            AddToNewRecordsRowSyncStateList("EOYTotal", 0, oEOYTotal.lngWPKEOYTotal, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (VALRAVAN.Classes.WebAPI.Standard.Location oLocation in cc.Locations)
                            AddToNewRecordsRowSyncStateList("Location", 0, oLocation.lngWPKLocation, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (PayrollGroup oPayrollGroup in cc.PayrollGroups)
                            AddToNewRecordsRowSyncStateList("PayrollGroup", 0, oPayrollGroup.lngWPKPayrollGroup, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (PaymentSource oPaymentSource in cc.PaymentSources)
                            AddToNewRecordsRowSyncStateList("PaymentSource", 0, oPaymentSource.lngWPKPaymentSource, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (PensionFund oPensionFund in cc.PensionFunds)
                            AddToNewRecordsRowSyncStateList("PensionFund", 0, oPensionFund.lngWPKPensionFund, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        // Each employee inside the company graph is itself a graph, so its pension
                        // funds are acknowledged as well.
                        foreach (EmployeeComplete oEmployeeComplete in cc.Employees)
                        {
                            AddToNewRecordsRowSyncStateList("Employee", 0, oEmployeeComplete.Employee.lngWPKEmployee, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                            foreach (EmployeePensionFund oEmployeePensionFund in oEmployeeComplete.EmployeePensionFunds )
                                AddToNewRecordsRowSyncStateList("EmployeePensionFund", 0, oEmployeePensionFund.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                        }

                    }
                }

            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages each employee graph as one row named Employee. The description is the surname, a
        /// space, then the forenames. The company key is the employee's company web key from the
        /// graph. When the row saves, the employee and each of its pension funds are acknowledged
        /// as Migrated and Downloaded.
        /// </summary>
        private void SaveEmployeeCompleteToTempNewRecord(List<EmployeeComplete> lsEmployeeComplete, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, int lngFKUser, ref List<clsBLLMessage> lsMessage)
        {
            Company Company = new Company();
            NewRecordsKeysAndSyncState obj = new NewRecordsKeysAndSyncState();
            string strDownloadedByUser = "";

            try
            {

                strDownloadedByUser = clsUser.GetUserNamebyPKUser(lngFKUser);

                foreach (EmployeeComplete e in lsEmployeeComplete)
                {
                    if (SaveTempNewRecord(e.Employee.lngWPKEmployee, strDownloadedByUser, "Employee", e.Employee.strSurname + " " + e.Employee.strForenames, "", e, e.Employee.lngWFKCompany, ref lsMessage))
                    {
                        // Not really required by this part, but it's here for completeness.
                        AddToNewRecordsRowSyncStateList("Employee", 0, e.Employee.lngWPKEmployee, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                        foreach (EmployeePensionFund oEmployeePensionFund in e.EmployeePensionFunds)
                            AddToNewRecordsRowSyncStateList("EmployeePensionFund", 0, oEmployeePensionFund.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }

            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages plain Company objects without their child collections, one row per company, using
        /// the company web key as both the web key and the company key.
        /// </summary>
        private void SaveCompanysToTempNewRecord(List<Company> lsCompanys, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            try
            {

                foreach (Company c in lsCompanys)
                {
                    if (SaveTempNewRecord(c.lngWPKCompany, strDownloadedByUser, "Company", c.strCompanyName, "", c, c.lngWPKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("Company", 0, c.lngWPKCompany, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Public staging method for plain Employee objects. Each becomes a row named Employee
        /// whose XML holds only the employee, and its description is built from the surname and
        /// forenames.
        /// </summary>
        public void SaveEmployeesToTempNewRecord(List<Employee> lsEmployees, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {

            try
            {

                foreach (Employee e in lsEmployees)
                {
                    if (SaveTempNewRecord(e.lngWPKEmployee,  strDownloadedByUser , "Employee", e.strSurname + " " + e.strForenames, "", e, e.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("Employee", 0, e.lngWPKEmployee, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages employee pension funds. The related description comes from the employee. The
        /// company key is looked up through the local employee table, so a fund whose employee is
        /// not stored locally is staged with company key 0.
        /// </summary>
        private void SaveEmployeePensionFundsToTempNewRecord(List<EmployeePensionFund> lsEmployeePensionFunds, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";
            int lngWPKCompany = 0;

            try
            {
                foreach (EmployeePensionFund e in lsEmployeePensionFunds)
                {
                    strRelatedEntity = clsTempNewRecord.GetEmployeeRelatedEntityDescription(e.lngWFKEmployee);
                    lngWPKCompany = GetWPKCompanyFromEmployeeWPK(e.lngWFKEmployee);

                    // The employee's scheme reference is used as the description shown for the
                    // row.
                    if (SaveTempNewRecord(e.lngWPKEmployeePensionFund,  strDownloadedByUser, "EmployeePensionFund", e.strEmployeeSchemeRef, strRelatedEntity, e, lngWPKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("EmployeePensionFund", 0, e.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Finds the local employee row by employee web key and returns its company web key,
        /// lngWFKCompany. Returns 0 when the lookup reports false or finds no row. When several
        /// rows match, the first one is used.
        /// </summary>
        private int GetWPKCompanyFromEmployeeWPK(int lngWPKEmployee)
        {
            int lngWPKCompany = 0;
            clsEmployee objEmployee = new clsEmployee();

            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();

            if (objEmployee.GetRowsByWPKEmployee(lngWPKEmployee, ref dtEmployee))
            {
                if (dtEmployee.Rows.Count > 0)
                {
                    lngWPKCompany = dtEmployee[0].lngWFKCompany;
                }

            }

            return lngWPKCompany;
        }

        /// <summary>
        /// Stages company pension funds. The fund name is the description, and the related
        /// description is derived from the company web key.
        /// </summary>
        private void SavePensionFundsToTempNewRecord(List<PensionFund> lsPensionFunds, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {
                foreach (PensionFund p in lsPensionFunds)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(p.lngWFKCompany );

                    // The fund's own company web key is also stored as the staging row's company
                    // key, which the acceptance and rejection messages use to find the company
                    // name.
                    if (SaveTempNewRecord(p.lngWPKPensionFund , strDownloadedByUser, "PensionFund", p.strPensionFundName, strRelatedEntity, p, p.lngWFKCompany , ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("PensionFund", 0, p.lngWPKPensionFund, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Applies the same staging pattern to payment sources: the description is the payment
        /// source text, and the row is related to the company by its web key.
        /// </summary>
        private void SavePaymentSourcesToTempNewRecord(List<PaymentSource> lsPaymentSources, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (PaymentSource p in lsPaymentSources)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(p.lngWFKCompany );
                    if (SaveTempNewRecord(p.lngWPKPaymentSource,  strDownloadedByUser, "PaymentSource", p.strPaymentSource, strRelatedEntity, p, p.lngWFKCompany , ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("PaymentSource", 0, p.lngWPKPaymentSource, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Applies the same pattern to additions and deductions, using their description text as
        /// the row description.
        /// </summary>
        private void SaveAdditionDeductionsToTempNewRecord(List<AdditionDeduction> lsAdditionDeductions, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (AdditionDeduction a in lsAdditionDeductions)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(a.lngWFKCompany );
                    if (SaveTempNewRecord(a.lngWPKAdditionDeduction,  strDownloadedByUser, "AdditionDeduction", a.strDescription, strRelatedEntity, a, a.lngWFKCompany , ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("AdditionDeduction", 0, a.lngWPKAdditionDeduction, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Company settings have no name of their own, so every staged settings row gets the fixed
        /// description "Company Setting". The related description identifies the company.
        /// </summary>
        private void SaveCompanySettingsToTempNewRecord(List<CompanySetting> lsCompanySettings, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (CompanySetting c in lsCompanySettings)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(c.lngWFKCompany);
                    if (SaveTempNewRecord(c.lngWPKCompanySetting, strDownloadedByUser, "CompanySetting", "Company Setting", strRelatedEntity, c, c.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("CompanySetting", 0, c.lngWPKCompanySetting, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages AE groups, using the group text as the description and relating each row to its
        /// company.
        /// </summary>
        private void SaveAEGroupsToTempNewRecord(List<AEGroup> lsAEGroups, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (AEGroup a in lsAEGroups)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(a.lngWFKCompany);
                    if (SaveTempNewRecord(a.lngWPKAEGroup, strDownloadedByUser, "AEGroup", a.strAEGroup, strRelatedEntity, a, a.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("AEGroup", 0, a.lngWPKAEGroup, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages divisions, described by the division name and related to the company by its web
        /// key.
        /// </summary>
        private void SaveDivisionsToTempNewRecord(List<Division> lsDivisions, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (Division d in lsDivisions)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(d.lngWFKCompany);
                    if (SaveTempNewRecord(d.lngWPKDivision, strDownloadedByUser, "Division", d.strDivisionName, strRelatedEntity, d, d.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("Division", 0, d.lngWPKDivision, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages departments, described by the department name and related to the company by its
        /// web key.
        /// </summary>
        private void SaveDepartmentsToTempNewRecord(List<Department> lsDepartments, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (Department d in lsDepartments)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(d.lngWFKCompany );
                    if (SaveTempNewRecord(d.lngWPKDepartment, strDownloadedByUser, "Department", d.strDepartmentName, strRelatedEntity, d, d.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("Department", 0, d.lngWPKDepartment, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages locations, described by the location name and related to the company by its web
        /// key.
        /// </summary>
        private void SaveLocationsToTempNewRecord(List<VALRAVAN.Classes.WebAPI.Standard.Location> lsLocations, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (VALRAVAN.Classes.WebAPI.Standard.Location l in lsLocations)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(l.lngWFKCompany);
                    if (SaveTempNewRecord(l.lngWPKLocation, strDownloadedByUser, "Location", l.strLocationName, strRelatedEntity, l, l.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("Location", 0, l.lngWPKLocation, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages payroll groups, described by the payroll group name and related to the company by
        /// its web key.
        /// </summary>
        private void SavePayrollGroupsToTempNewRecord(List<PayrollGroup> lsPayrollGroups, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (PayrollGroup p in lsPayrollGroups)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(p.lngWFKCompany);
                    if (SaveTempNewRecord(p.lngWPKPayrollGroup, strDownloadedByUser, "PayrollGroup", p.strPayrollGroupName, strRelatedEntity, p, p.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("PayrollGroup", 0, p.lngWPKPayrollGroup, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Stages end-of-year totals. Each row's description is its month number converted to text,
        /// so month 3 is shown as "3".
        /// </summary>
        private void SaveEOYTotalsToTempNewRecord(List<EOYTotal> lsEOYTotals, string strDownloadedByUser, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> lsMessage)
        {
            string strRelatedEntity = "";

            try
            {

                foreach (EOYTotal e in lsEOYTotals)
                {
                    strRelatedEntity = clsTempNewRecord.GetCompanyRelatedEntityDescription(e.lngWFKCompany);
                    if (SaveTempNewRecord(e.lngWPKEOYTotal, strDownloadedByUser, "EOYTotal", Convert.ToString(e.lngMonthNumber), strRelatedEntity, e, e.lngWFKCompany, ref lsMessage))
                    {
                        AddToNewRecordsRowSyncStateList("EOYTotal", 0, e.lngWPKEOYTotal, 0, Portal.Enums.RowSyncState.Migrated, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                    }
                }
            }
            catch (Exception E)
            {
                throw;
            }
        }

        /// <summary>
        /// Builds one staging row and saves it through clsTempNewRecord.SaveRow, returning that
        /// call's result. The object passed in must serialise to the type that the
        /// ProcessTempNewRecord handler for this entity name reads back. For example, a Company row
        /// must hold a CompanyComplete.
        /// </summary>
        private bool SaveTempNewRecord(long lngWebPrimaryKey, string strDownloadedByUser, string strEntityName,
                                       string strEntityDescription, string strRelatedEntityDescription, object objEntity, int lngWPKCompany, ref List<clsBLLMessage> lsMessage)
        {
            bool functionReturnValue = false;
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();
            // SaveRow sets this to the new staging key, but the value is discarded, so entries
            // added during retrieval carry staging key 0.
            int intPKJustInserted = 0;

            try
            {
                //Add record
                dstTempNewRecord.tblTempNewRecordDataTable dtTempNewRecord = new dstTempNewRecord.tblTempNewRecordDataTable();
                // The row comes from a fresh table but is never added to it; SaveRow persists the
                // detached row.
                dstTempNewRecord.tblTempNewRecordRow drTempNewRecord = (dstTempNewRecord.tblTempNewRecordRow)dtTempNewRecord.NewRow();

                drTempNewRecord.lngWebPrimaryKey = lngWebPrimaryKey;
                drTempNewRecord.strDownloadedByUser = strDownloadedByUser;
                drTempNewRecord.strEntityName = strEntityName;
                drTempNewRecord.strEntityDescription = strEntityDescription;
                drTempNewRecord.strRelatedEntityDescription = strRelatedEntityDescription;
                // The entity is kept as XML, which the acceptance handlers read back with
                // XmlSerializer or clsWeb.DeserialiseXMLStringToObject.
                drTempNewRecord.strXMLData = clsWeb.SerialiseObjectToXMLString(objEntity);
                // The download time is taken from the local clock.
                drTempNewRecord.dtmDownloaded = DateTime.Now;
                // Initial states: the record still counts as migrated on the portal and has not
                // been processed at this end. Acceptance, rejection and the clean-up move these
                // states on later.
                drTempNewRecord.lngenmUpdateState = (int)Payroll.Enums.SyncState.RemainingInPortalAsMigrated;
                drTempNewRecord.lngenmProcessState = (int)Payroll.Enums.SyncProcessState.NotProcessed;
                drTempNewRecord.lngWPKCompany = lngWPKCompany ;

                functionReturnValue = objTempNewRecord.SaveRow(drTempNewRecord, ref intPKJustInserted, ref lsMessage);
            }
            catch (Exception E)
            {
                throw;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Appends one acknowledgement entry built from explicit values. The local or staging key
        /// is 0 when there is no local record or no staging row to link. The web key is a long,
        /// while both local keys are ints.
        /// </summary>
        private void AddToNewRecordsRowSyncStateList(string strEntity, int lngLocalPrimaryKey, long lngWebPrimaryKey, int lngPKTempNewRecord, Portal.Enums.RowSyncState lngenmRowSyncState, Portal.Enums.RowState lngenmRowState, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState)
        {

            NewRecordsKeysAndSyncState obj = new NewRecordsKeysAndSyncState();
            obj.strEntity = strEntity;
            obj.lngWebPrimaryKey = lngWebPrimaryKey;
            obj.lngLocalPrimaryKey = lngLocalPrimaryKey;
            obj.lngPKTempNewRecord = lngPKTempNewRecord;
            obj.lngenmRowSyncState = lngenmRowSyncState;
            obj.lngenmRowState = lngenmRowState;

            lsNewRecordsKeysAndSyncState.Add(obj);

        }

        /// <summary>
        /// Appends an entry that copies the entity name, web key, local key and staging key from a
        /// staging row. The staging key lets UpdateSyncProcessStateInLocalDB find the row again.
        /// The local key is whatever the row holds; UpdateEntityPrimaryKeyInTempNewRecord sets it
        /// when the row is accepted.
        /// </summary>
        private void AddToNewRecordsRowSyncStateList(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, Portal.Enums.RowSyncState lngenmRowSyncState, Portal.Enums.RowState lngenmRowState, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState)
        {

            NewRecordsKeysAndSyncState obj = new NewRecordsKeysAndSyncState();
            obj.strEntity = drTempNewRecord.strEntityName;
            obj.lngWebPrimaryKey = drTempNewRecord.lngWebPrimaryKey;
            obj.lngLocalPrimaryKey = drTempNewRecord.lngLocalPrimaryKey;
            obj.lngPKTempNewRecord = drTempNewRecord.lngPKTempNewRecord;
            obj.lngenmRowSyncState = lngenmRowSyncState;
            obj.lngenmRowState = lngenmRowState;

            lsNewRecordsKeysAndSyncState.Add(obj);

        }

        #endregion

        /// <summary>
        /// One acknowledgement item, sent in a list to the portal's UpdateKeysAndSyncState
        /// endpoint. It pairs an entity name and a web key with the local key, the staging row key,
        /// the row state and the sync state. The local key is 0 when there is none. The staging key
        /// is also 0 when there is none, and UpdateSyncProcessStateInLocalDB skips such entries.
        /// </summary>
        public class NewRecordsKeysAndSyncState
        {
            public string strEntity { get; set; }
            /// <summary>
            /// Web keys are 64-bit here, while the local and staging keys are int.
            /// </summary>
            public Int64 lngWebPrimaryKey { get; set; }
            public int lngLocalPrimaryKey { get; set; }
            public int lngPKTempNewRecord { get; set; }
            public GalneRen.Portal.Enums.RowState lngenmRowState { get; set; }
            public GalneRen.Portal.Enums.RowSyncState lngenmRowSyncState { get; set; }
        }


        #region Save Record Data Into Client

        /// <summary>
        /// Sends an accepted staging row, matched by its exact entity name, to the handler that
        /// rebuilds and saves it. A name that is not in the switch leaves the result false and adds
        /// no message. On success, an information message naming the entity, its description and
        /// its company, looked up by company web key, is added to the list.
        /// </summary>
        private bool ProcessTempNewRecord(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = false;

            try
            {
                // Company and Employee rows go to the graph handlers, which save several tables.
                // Every other listed name goes to a handler that deserialises one object and saves
                // one row.
                switch (drTempNewRecord.strEntityName)
                {
                    case "Company":
                        functionReturnValue = CopyTempNewRecordCompanyComplete(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    // A CompanySetting row updates the existing local company row instead of
                    // inserting a new one.
                    case "CompanySetting":
                        functionReturnValue = ReadCompanySettingFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "AdditionDeduction":
                        functionReturnValue = ReadAdditionDeductionFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "AEGroup":
                        functionReturnValue = ReadAEGroupFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "Division":
                        functionReturnValue = ReadDivisionFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "Department":
                        functionReturnValue = ReadDepartmentFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "Location":
                        functionReturnValue = ReadLocationFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "PayrollGroup":
                        functionReturnValue = ReadPayrollGroupFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "PaymentSource":
                        functionReturnValue = ReadPaymentSourceFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "EOYTotal":
                        functionReturnValue = ReadEOYTotalFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    // A pension fund accepted on its own has its company, AE group, payment source
                    // and beneficiary keys looked up by web key, so it can only point at records
                    // already stored locally.
                    case "PensionFund":
                        functionReturnValue = ReadPensionFundFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    case "Employee":
                        functionReturnValue = CopyTempNewRecordEmployeeComplete(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                    // An employee pension fund accepted on its own looks up its employee by web
                    // key, so the employee has to be accepted first for that link to resolve.
                    case "EmployeePensionFund":
                        functionReturnValue = ReadEmployeePensionFundFromTempNewRecordAndSave(drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsMessage);
                        break;
                }

                // Show message on process success
                if (functionReturnValue)
                {
                    string strSelectedCompanyName = clsCompany.GetCompanyNameByWPK(drTempNewRecord.lngWPKCompany);
                    rlsMessage.Add(new clsBLLMessage(drTempNewRecord.strEntityName + " created", strSelectedCompanyName, drTempNewRecord.strEntityName + " (" + drTempNewRecord.strEntityDescription + ") saved successfully.", clsEnum.enmMessageType.Information));
                }

            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a staged company graph. The company row is created first through
        /// CreateCompanyAndRelatedRecords, because every child key setter looks up the local
        /// company key from its web key. The collections follow in a fixed order: AE groups and
        /// payment sources come before pension funds and employees, whose key setters look them up
        /// by web key. A failing collection makes the result false but does not stop the later
        /// ones, and the company's local key is still recorded.
        /// </summary>
        private bool CopyTempNewRecordCompanyComplete(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyRow drCompany;
            CompanyComplete objCompanyDeserialize = new CompanyComplete();

            try
            {
                // Deserialize the xml data
                objCompanyDeserialize = (CompanyComplete)clsWeb.DeserialiseXMLStringToObject(drTempNewRecord.strXMLData, typeof(CompanyComplete));

                //Convert tempnewrecord to datarow
                drCompany = CopyTempNewRecordToCompanyDataRow(objCompanyDeserialize.Company);

                //Create Company and related entities
                if (objCompany.CreateCompanyAndRelatedRecords(ref drCompany, ref rlsBLLMessage))
                {
                    if (!SaveAEGroups(objCompanyDeserialize.AEGroups, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SavePaymentSources(objCompanyDeserialize.PaymentSources, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SaveDivisions(objCompanyDeserialize.Divisions, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SaveDepartments(objCompanyDeserialize.Departments, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SaveLocations(objCompanyDeserialize.Locations, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SavePayrollGroups(objCompanyDeserialize.PayrollGroups, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SaveEOYTotals(objCompanyDeserialize.EOYTotals, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SaveAdditionDeductions(objCompanyDeserialize.AdditionDeductions, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    if (!SavePensionFunds(objCompanyDeserialize.PensionFunds, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    // Employees come last, so their pension funds can resolve AE groups and
                    // payment sources saved just above.
                    if (!SaveEmployees(objCompanyDeserialize.Employees, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;

                    // Runs whenever the company itself was created, even if one of the collections
                    // above failed.
                    UpdateEntityPrimaryKeyInTempNewRecord("Company", drCompany.lngPKCompany, drCompany.lngWPKCompany, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
                }
                else
                    functionReturnValue = false;

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a staged employee graph in a fixed order. It maps the employee to a new row,
        /// applies ConvertPortalEmployeeValuesToDataRow after the generic copy so its values
        /// replace the copied ones, and sanitises the result. It then sets the web key, local
        /// company key and blnNoPostponement, resolves the remaining foreign keys, and saves.
        /// Finally it creates the pay history row from the new local key and saves the pension
        /// funds.
        /// </summary>
        private bool CopyTempNewRecordEmployeeComplete(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            clsEmployee objEmployee = new clsEmployee();
            dstEmployee.tblEmployeeRow drEmployee;
            EmployeeComplete objEmployeeDeserialize = new EmployeeComplete();
            clsPayHistory objPayHistory = new clsPayHistory();

            try
            {
                // Deserialize the xml data
                objEmployeeDeserialize = (EmployeeComplete)clsWeb.DeserialiseXMLStringToObject(drTempNewRecord.strXMLData, typeof(EmployeeComplete));

                //'  Convert tempnewrecord to datarow
                drEmployee = CopyTempNewRecordToEmployeeDataRow(objEmployeeDeserialize.Employee);

                // ' Convert AWE value to older style
                VALRAVAN.clsConversion.ConvertPortalEmployeeValuesToDataRow(objEmployeeDeserialize.Employee, ref drEmployee);
                
                // Trim values and remove any extra spaces or blank values
                clsEmployee.SanitiseEmployee(ref drEmployee, ref rlsBLLMessage);


                // Set FK's
                SetEmployeeDataRowKeyValues(objEmployeeDeserialize.Employee, ref drEmployee);

                //Create Employee and related entities
                if (objEmployee.SetEmployeeForeignKeys(ref drEmployee))
                    if (objEmployee.SaveRow(drEmployee, ref intPKJustInserted, ref rlsBLLMessage))
                    {
                        // Pay history is built from the new local employee key and the saved row.
                        // The employee's pension funds are attempted only when this succeeds.
                        if (objPayHistory.CreatePayHistoryRowFromEmployeeDataRow(intPKJustInserted, drEmployee, ref rlsBLLMessage))
                        {
                            if (!SaveEmployeePensionFunds(objEmployeeDeserialize.EmployeePensionFunds, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;

                        }
                        else
                            functionReturnValue = false;
                        // Records drEmployee.lngPKEmployee as the local key on the staging row and
                        // adds an entry carrying the staging key. This happens whenever the
                        // employee saved, even if pay history or the pension funds then failed.
                        UpdateEntityPrimaryKeyInTempNewRecord("Employee", drEmployee.lngPKEmployee, drEmployee.lngWPKEmployee, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

                    }
                    else
                    {
                        functionReturnValue = false;
                    }
                else
                    functionReturnValue = false;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Employee path for a staging row whose XML holds a plain Employee rather than a graph. It
        /// starts from a defaulted row, copies in the deserialised values, marks the row Downloaded
        /// and sets blnQPayMode. It then converts portal-style values, sets keys, resolves foreign
        /// keys and saves. After a save, the new local key is written to the staging row and an
        /// entry carrying the staging key is added.
        /// </summary>
        private bool CopyTempNewRecordToEmployee(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            clsEmployee objEmployee = new clsEmployee();
            clsCompany objCompany = new clsCompany();
            clsDepartment objDepartment = new clsDepartment();
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();
            dstEmployee.tblEmployeeRow drEmployee;

            Employee objEmployeeDeserialize = new Employee();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();
            
            int intPKJustInserted = 0;

            try
            {
                //Create a blank datarow with default values
                drEmployee = (dstEmployee.tblEmployeeRow)dtEmployee.NewRow();
                // Defaults are applied before the copy, so any column the Employee object does not
                // fill keeps its table default.
                objEmployee.SetRowDefaults(ref drEmployee);

                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(Employee));
                using (TextReader textReader = new StringReader(drTempNewRecord.strXMLData))
                {
                    objEmployeeDeserialize = (Employee)deserializer.Deserialize(textReader);

                    #region 'Copy deserialized object to data row
 
                    clsConversion.PopulateDataRowFromObject(drEmployee, objEmployeeDeserialize, true);
 
                    #endregion

                    // Set after the generic copy, so values copied from the portal object cannot
                    // replace the portal row status or the mode flag.
                    drEmployee.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
                    drEmployee.blnQPayMode = true;

                    // ' Convert AWE value to older style
                    VALRAVAN.clsConversion.ConvertPortalEmployeeValuesToDataRow(objEmployeeDeserialize, ref drEmployee);


                }

                //Set Row Key values
                SetEmployeeDataRowKeyValues(objEmployeeDeserialize, ref drEmployee);

                //Create Employee and related entities
                if (objEmployee.SetEmployeeForeignKeys(ref drEmployee))
                    if (objEmployee.SaveRow(drEmployee, ref intPKJustInserted, ref rlsBLLMessage))
                    {
                        // The new local key is stored on the staging row directly here, which is
                        // the same step UpdateEntityPrimaryKeyInTempNewRecord performs for the
                        // other entities.
                        drTempNewRecord.lngLocalPrimaryKey = intPKJustInserted;
                        functionReturnValue = objTempNewRecord.UpdateRow(drTempNewRecord, ref rlsBLLMessage);
                        // The entry carries both the new local key and the staging key, so the
                        // staging row can be advanced once the portal accepts the list.
                        AddToNewRecordsRowSyncStateList("Employee", intPKJustInserted, drEmployee.lngWPKEmployee,drTempNewRecord .lngPKTempNewRecord , Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                    }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Gets the section of the XML string specified by the element name
        /// </summary>
        /// <param name="strXML">The full XML string</param>
        /// <param name="strElementName">The element for which to return the XML inclusive of chld nodes</param>
        /// <returns></returns>
        private string GetElementAndChildNodesFromXml(string strXML, string strElementName)
        {
            // Both arguments must be non-empty, and XElement.Parse needs a single root element.
            // The method returns the concatenated child nodes of every element with that name, the
            // root included, rather than the element itself. For <a><b><c/></b></a> and b it
            // returns <c />. When nothing matches, it returns an empty string.
            if (string.IsNullOrEmpty(strXML)) throw new System.ArgumentNullException("XML is null.");
            if (string.IsNullOrEmpty(strElementName)) throw new System.ArgumentNullException("Element name is null.");

            XElement xe = XElement.Parse(strXML);
            var e = xe.DescendantsAndSelf(strElementName);
            return string.Concat(e.Nodes());
        }

        #region Company

        /// <summary>
        /// Maps a portal Company to a new local company row, then clears the row's local key and
        /// resets its portal status fields.
        /// </summary>
        private dstCompany.tblCompanyRow CopyTempNewRecordToCompanyDataRow(Company objCompanyDeserialize)
        {
            dstCompany.tblCompanyRow functionReturnValue;

            try
            {
                // Values from the portal object are copied first, so the key reset that follows
                // wins over any key value that was copied.
                functionReturnValue = GetCompanyDataRowFromObject(objCompanyDeserialize);
                SetCompanyDataRowKeyValues(ref functionReturnValue);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Starts from a detached row with the table's defaults and overlays the values copied from
        /// the portal object. It then sets the portal row status to Downloaded and the
        /// synchronisation state to Migrated.
        /// </summary>
        private dstCompany.tblCompanyRow GetCompanyDataRowFromObject(Company objCompanyDeserialize)
        {
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drCompany = (dstCompany.tblCompanyRow)dtCompany.NewRow();

            drCompany = (dstCompany.tblCompanyRow)dtCompany.NewRow();
            objCompany.SetRowDefaults(ref drCompany);
            drCompany = (dstCompany.tblCompanyRow)clsConversion.PopulateDataRowFromObject(drCompany, objCompanyDeserialize, true);

            drCompany.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
            drCompany.lngenmPortalSynchronisation = (int)Portal.Enums.RowSyncState.Migrated;

            return drCompany;
        }

        /// <summary>
        /// Zeroes the local key so no key value copied from the portal object stays on the new row.
        /// The two status values repeat those GetCompanyDataRowFromObject sets, so the row carries
        /// them whichever method built it.
        /// </summary>
        private void SetCompanyDataRowKeyValues(ref dstCompany.tblCompanyRow drCompany)
        {

            drCompany.lngPKCompany = 0;
            drCompany.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
            drCompany.lngenmPortalSynchronisation = (int)Portal.Enums.RowSyncState.Migrated;
        }

        #endregion

        #region Employee

        /// <summary>
        /// Employee counterpart of the company mapping: maps the portal employee to a new row, then
        /// zeroes its local key.
        /// </summary>
        private dstEmployee.tblEmployeeRow CopyTempNewRecordToEmployeeDataRow(Employee objEmployeeDeserialize)
        {
            dstEmployee.tblEmployeeRow functionReturnValue;

            try
            {
                functionReturnValue = GetEmployeeDataRowFromObject(objEmployeeDeserialize);
                SetEmployeeDataRowKeyValues(ref functionReturnValue);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults first, then the generic copy, then sets the portal row status to
        /// Downloaded. Unlike the company mapping, it sets no synchronisation column.
        /// </summary>
        private dstEmployee.tblEmployeeRow GetEmployeeDataRowFromObject(Employee objEmployeeDeserialize)
        {
            clsEmployee objEmployee = new clsEmployee();

            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();
            dstEmployee.tblEmployeeRow drEmployee = (dstEmployee.tblEmployeeRow)dtEmployee.NewRow();

            drEmployee = (dstEmployee.tblEmployeeRow)dtEmployee.NewRow();
            objEmployee.SetRowDefaults(ref drEmployee);
            drEmployee = (dstEmployee.tblEmployeeRow)clsConversion.PopulateDataRowFromObject(drEmployee, objEmployeeDeserialize, true);

            drEmployee.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            return drEmployee;
        }

        /// <summary>
        /// This overload only zeroes the key and sets the status. The overload that takes the
        /// Employee also sets the web key, the local company key and blnNoPostponement, and
        /// CopyTempNewRecordEmployeeComplete calls both overloads.
        /// </summary>
        private void SetEmployeeDataRowKeyValues(ref dstEmployee.tblEmployeeRow drEmployee)
        {

            drEmployee.lngPKEmployee = 0;
            drEmployee.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        #endregion

        /// <summary>
        /// Links an accepted staging row to the local record just saved. It stores the local key on
        /// the row, writes the row back, and adds a SynchronisedSuccessfully/Downloaded entry
        /// carrying the staging key, so the row can later move to UploadProcessedByPortal. The
        /// entry is added even when the row write fails; the result reports only the write.
        /// </summary>
        private bool UpdateEntityPrimaryKeyInTempNewRecord(string strEntityName, int intPKJustInserted, int intWPK, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();

            drTempNewRecord.lngLocalPrimaryKey = intPKJustInserted;
            functionReturnValue = objTempNewRecord.UpdateRow(drTempNewRecord, ref rlsBLLMessage);

            AddToNewRecordsRowSyncStateList(strEntityName, intPKJustInserted, intWPK, drTempNewRecord.lngPKTempNewRecord, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);

            return functionReturnValue;
        }

        #region Company Setting

        /// <summary>
        /// Saves a company setting by folding it into the existing local company row, then adds an
        /// entry with local key 0 and no staging key. It throws when no local company row matches
        /// the setting's company web key.
        /// </summary>
        private bool SaveCompanySettings(CompanySetting objCompanySetting, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstCompany.tblCompanyRow drCompany;
            clsCompany objCompany = new clsCompany();

            drCompany = GetCompanyDataRowFromObject(objCompanySetting);

            if (objCompany.SaveRow(drCompany, ref intPKJustInserted, ref rlsBLLMessage))
            {
                AddToNewRecordsRowSyncStateList("CompanySetting", 0, objCompanySetting.lngWPKCompanySetting, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone CompanySetting row. Settings have no table of their own: they are
        /// written into the existing local company row, so the company must already be stored
        /// locally.
        /// </summary>
        private bool ReadCompanySettingFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstCompany.tblCompanyRow drCompany;
            CompanySetting objDeserialize = new CompanySetting();

            try
            {

                //Deserialise to a tblCompanyDataRow object which will hold both the CompanySetting and Company fields
                drCompany = CopyCompanySettingXMLToCompanyDataRow(drTempNewRecord.strXMLData);

                // Save the company setting info to tblCompany and update the temp table to sync state successfully
                functionReturnValue = SaveCompanySettingAndUpdateTempStatus(drCompany, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Reads CompanySetting XML and returns the local company row with the setting fields
        /// updated. The returned row is the one loaded from the database, not a new one.
        /// </summary>
        public dstCompany.tblCompanyRow CopyCompanySettingXMLToCompanyDataRow(string strXMLData)
        {
            dstCompany.tblCompanyRow functionReturnValue;
            CompanySetting objCompanySetting = new CompanySetting();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(CompanySetting));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objCompanySetting = (CompanySetting)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetCompanyDataRowFromObject(objCompanySetting);
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Loads the company by the setting's company web key, so every other company column keeps
        /// its stored value. It then overwrites only the portal access, release timing, payslip
        /// type and remittance settings.
        /// </summary>
        private dstCompany.tblCompanyRow GetCompanyDataRowFromObject(CompanySetting objCompanySettingDeserialize)
        {
            
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drCompany = (dstCompany.tblCompanyRow)dtCompany.NewRow();

            //Refetch row from tblCompany to preserve unchanged values
            objCompany.GetRowsByWPKCompany(objCompanySettingDeserialize.lngWFKCompany, ref dtCompany);

            // No local company for that web key means there is nothing to update, so the method
            // throws instead of inserting a company made of settings alone.
            if (dtCompany.Rows.Count == 0) throw new System.Data.NoNullAllowedException("Company not returned for company setting update.");

            // When more than one row matches, the first row is the one updated.
            drCompany = dtCompany[0];

            #region 'Copy deserialized object to data row

            // Set only the company setting fields
            drCompany.lngenmEmployeePortalAccess = objCompanySettingDeserialize.lngenmEmployeePortalAccess;
            drCompany.lngenmEmployeePayslipReleaseTiming = objCompanySettingDeserialize.lngenmEmployeePayslipReleaseTiming;
            drCompany.lngenmEmployeePayslipReleaseTiming = objCompanySettingDeserialize.lngenmEmployeePayslipReleaseTiming;
            drCompany.lngenmEmployeeP45ReleaseTiming = objCompanySettingDeserialize.lngenmEmployeeP45ReleaseTiming;
            drCompany.lngenmPayslipType = objCompanySettingDeserialize.lngenmPayslipType;
            drCompany.lngenmCompanyPortalAccess = objCompanySettingDeserialize.lngenmCompanyPortalAccess;
            drCompany.lngenmAllowCompanyToSetRemittancePaid = objCompanySettingDeserialize.lngenmAllowCompanyToSetRemittancePaid;
            
            #endregion

            return drCompany;

        }

        /// <summary>
        /// Saves the updated company row and links the staging row to it. The staging row's 64-bit
        /// web key is cast to int for the entry, so it must fit in an int.
        /// </summary>
        private bool SaveCompanySettingAndUpdateTempStatus(dstCompany.tblCompanyRow drCompany, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsCompany oCompany = new clsCompany();

            if (oCompany.SaveRow(drCompany, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("CompanySetting", intPKJustInserted, (int)drTempNewRecord.lngWebPrimaryKey, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }
            return functionReturnValue;
        }

        #endregion

        #region AEGroup

        /// <summary>
        /// Saves the AE groups of an accepted company graph. Each group is mapped, given local key
        /// 0, its web key and the local company key, then saved. Each saved group adds an entry
        /// with the new local key and no staging key. A failed save makes the result false, but the
        /// loop carries on with the rest.
        /// </summary>
        private bool SaveAEGroups(List<AEGroup> lsAEGroups, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstAEGroup.tblAEGroupRow drAEGroup;
            clsAEGroup obBLLAEGroup = new clsAEGroup();

            foreach (AEGroup oAEGroup in lsAEGroups)
            {

                drAEGroup = GetAEGroupDataRowFromObject(oAEGroup);
                SetAEGroupDataRowKeyValues(oAEGroup, ref drAEGroup);
                if (obBLLAEGroup.SaveRow(drAEGroup, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("AEGroup", intPKJustInserted, oAEGroup.lngWPKAEGroup, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone AE group row: rebuilds the data row from the staged XML, then saves
        /// it and links the staging row.
        /// </summary>
        private bool ReadAEGroupFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstAEGroup.tblAEGroupRow drAEGroup;
            AEGroup objAEGroup = new AEGroup();

            try
            {

                //Deserialise to a tblAEGroupDataRow object
                drAEGroup = CopyXMLToAEGroupDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveAEGroupAndUpdateTempStatus(drAEGroup, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Public helper that turns staged AE group XML into a row ready to save, with its keys
        /// already mapped. GetCompanyPKFromWPK looks the company up by web key, so the row can only
        /// point at a company already stored locally.
        /// </summary>
        public dstAEGroup.tblAEGroupRow CopyXMLToAEGroupDataRow(string strXMLData)
        {
            dstAEGroup.tblAEGroupRow functionReturnValue;
            AEGroup objAEGroup = new AEGroup();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(AEGroup));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objAEGroup = (AEGroup)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetAEGroupDataRowFromObject(objAEGroup);

                // Set the key values needed for the ae group record
                SetAEGroupDataRowKeyValues(objAEGroup, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// AE groups, payment sources, divisions, departments, locations and payroll groups use a
        /// column named lngenmPortalStatus. Company, employee, EOY total, addition/deduction and
        /// pension tables use lngenmPortalRowStatus instead.
        /// </summary>
        private dstAEGroup.tblAEGroupRow GetAEGroupDataRowFromObject(AEGroup objAEGroupDeserialize)
        {
            clsAEGroup objAEGroup = new clsAEGroup();
            dstAEGroup.tblAEGroupDataTable dtAEGroup = new dstAEGroup.tblAEGroupDataTable();
            dstAEGroup.tblAEGroupRow drAEGroup = (dstAEGroup.tblAEGroupRow)dtAEGroup.NewRow();

            drAEGroup = (dstAEGroup.tblAEGroupRow)dtAEGroup.NewRow();
            objAEGroup.SetRowDefaults(ref drAEGroup);
            drAEGroup = (dstAEGroup.tblAEGroupRow)clsConversion.PopulateDataRowFromObject(drAEGroup, objAEGroupDeserialize, true);

            #region 'Not set in AEGroup 
            drAEGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drAEGroup;

        }

        /// <summary>
        /// Local key 0 for a new row, the portal web key copied across, and the company foreign key
        /// translated from the company web key.
        /// </summary>
        private void SetAEGroupDataRowKeyValues(AEGroup objAEGroup, ref dstAEGroup.tblAEGroupRow drAEGroup)
        {
            clsAEGroup oobjAEGroup = new clsAEGroup();

            drAEGroup.lngPKAEGroup = 0;
            drAEGroup.lngWPKAEGroup = objAEGroup.lngWPKAEGroup;
            drAEGroup.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objAEGroup.lngWFKCompany);
            drAEGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Forces the portal status to Downloaded and saves the row. On success, it records the new
        /// local key on the staging row through UpdateEntityPrimaryKeyInTempNewRecord and returns
        /// that call's result.
        /// </summary>
        private bool SaveAEGroupAndUpdateTempStatus(dstAEGroup.tblAEGroupRow drAEGroup, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsAEGroup objAEGroup = new clsAEGroup();

            drAEGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objAEGroup.SaveRow(drAEGroup, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("AEGroup", intPKJustInserted, drAEGroup.lngWPKAEGroup, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region PaymentSource

        /// <summary>
        /// Saves the payment sources of a company graph. They must be stored before pension funds
        /// and employee pension funds are mapped, because both look payment sources up by web key.
        /// </summary>
        private bool SavePaymentSources(List<PaymentSource> lsPaymentSources, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstPaymentSource.tblPaymentSourceRow drPaymentSource;
            clsPaymentSource obBLLPaymentSource = new clsPaymentSource();

            foreach (PaymentSource oPaymentSource in lsPaymentSources)
            {

                drPaymentSource = GetPaymentSourceDataRowFromObject(oPaymentSource);
                SetPaymentSourceDataRowKeyValues(oPaymentSource, ref drPaymentSource);
                if (obBLLPaymentSource.SaveRow(drPaymentSource, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("PaymentSource", intPKJustInserted, oPaymentSource.lngWPKPaymentSource, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                    functionReturnValue = false;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone payment source: rebuilds it from the staged XML, then saves it and
        /// links the staging row.
        /// </summary>
        private bool ReadPaymentSourceFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstPaymentSource.tblPaymentSourceRow drPaymentSource;
            PaymentSource objPaymentSource = new PaymentSource();

            try
            {

                //Deserialise to a tblPaymentSourceDataRow object
                drPaymentSource = CopyXMLToPaymentSourceDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SavePaymentSourceAndUpdateTempStatus(drPaymentSource, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises PaymentSource XML, maps it to a defaulted row, and applies the key mapping
        /// before the row is returned.
        /// </summary>
        private dstPaymentSource.tblPaymentSourceRow CopyXMLToPaymentSourceDataRow(string strXMLData)
        {
            dstPaymentSource.tblPaymentSourceRow functionReturnValue;
            PaymentSource objPaymentSource = new PaymentSource();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(PaymentSource));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objPaymentSource = (PaymentSource)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetPaymentSourceDataRowFromObject(objPaymentSource);

                // Set the key values needed for the payment source record
                SetPaymentSourceDataRowKeyValues(objPaymentSource, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the values copied from the portal object, then the Downloaded
        /// portal status.
        /// </summary>
        private dstPaymentSource.tblPaymentSourceRow GetPaymentSourceDataRowFromObject(PaymentSource objPaymentSourceDeserialize)
        {
            clsPaymentSource objPaymentSource = new clsPaymentSource();
            dstPaymentSource.tblPaymentSourceDataTable dtPaymentSource = new dstPaymentSource.tblPaymentSourceDataTable();
            dstPaymentSource.tblPaymentSourceRow drPaymentSource = (dstPaymentSource.tblPaymentSourceRow)dtPaymentSource.NewRow();

            drPaymentSource = (dstPaymentSource.tblPaymentSourceRow)dtPaymentSource.NewRow();
            objPaymentSource.SetRowDefaults(ref drPaymentSource);
            drPaymentSource = (dstPaymentSource.tblPaymentSourceRow)clsConversion.PopulateDataRowFromObject(drPaymentSource, objPaymentSourceDeserialize, true);

            #region 'Not set in PaymentSource 
            drPaymentSource.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drPaymentSource;

        }

        /// <summary>
        /// Uses the same key mapping as the other company children: local key 0, web key kept,
        /// company key translated from its web key.
        /// </summary>
        private void SetPaymentSourceDataRowKeyValues(PaymentSource objPaymentSource, ref dstPaymentSource.tblPaymentSourceRow drPaymentSource)
        {
            clsPaymentSource oobjPaymentSource = new clsPaymentSource();

            drPaymentSource.lngPKPaymentSource = 0;
            drPaymentSource.lngWPKPaymentSource = objPaymentSource.lngWPKPaymentSource;
            drPaymentSource.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objPaymentSource.lngWFKCompany);
            drPaymentSource.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Save-and-link step for a standalone payment source. It returns false when the save
        /// fails, and otherwise the result of the staging row update.
        /// </summary>
        private bool SavePaymentSourceAndUpdateTempStatus(dstPaymentSource.tblPaymentSourceRow drPaymentSource, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsPaymentSource objPaymentSource = new clsPaymentSource();

            drPaymentSource.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objPaymentSource.SaveRow(drPaymentSource, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("PaymentSource", intPKJustInserted, drPaymentSource.lngWPKPaymentSource, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region Division

        /// <summary>
        /// Saves a graph's divisions one by one. Each saved division adds an entry with its new
        /// local key. A failure clears the result, but the remaining divisions are still attempted.
        /// </summary>
        private bool SaveDivisions(List<Division> lsDivisions, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstDivision.tblDivisionRow drDivision;
            clsDivision obBLLDivision = new clsDivision();

            foreach (Division oDivision in lsDivisions)
            {

                drDivision = GetDivisionDataRowFromObject(oDivision);
                SetDivisionDataRowKeyValues(oDivision, ref drDivision);
                if (obBLLDivision.SaveRow(drDivision, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("Division", intPKJustInserted, oDivision.lngWPKDivision, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone division row by rebuilding it from XML, then saving it and linking
        /// the staging row.
        /// </summary>
        private bool ReadDivisionFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstDivision.tblDivisionRow drDivision;
            Division objDivision = new Division();

            try
            {

                //Deserialise to a tblDivisionDataRow object
                drDivision = CopyXMLToDivisionDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveDivisionAndUpdateTempStatus(drDivision, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises Division XML, builds the defaulted row, and applies key mapping before
        /// returning it.
        /// </summary>
        private dstDivision.tblDivisionRow CopyXMLToDivisionDataRow(string strXMLData)
        {
            dstDivision.tblDivisionRow functionReturnValue;
            Division objDivision = new Division();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(Division));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objDivision = (Division)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetDivisionDataRowFromObject(objDivision);

                // Set the key values needed for the division record
                SetDivisionDataRowKeyValues(objDivision, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied portal values, then the Downloaded portal status.
        /// </summary>
        private dstDivision.tblDivisionRow GetDivisionDataRowFromObject(Division objDivisionDeserialize)
        {
            clsDivision objDivision = new clsDivision();
            dstDivision.tblDivisionDataTable dtDivision = new dstDivision.tblDivisionDataTable();
            dstDivision.tblDivisionRow drDivision = (dstDivision.tblDivisionRow)dtDivision.NewRow();

            drDivision = (dstDivision.tblDivisionRow)dtDivision.NewRow();
            objDivision.SetRowDefaults(ref drDivision);
            drDivision = (dstDivision.tblDivisionRow)clsConversion.PopulateDataRowFromObject(drDivision, objDivisionDeserialize, true);

            #region 'Not set in Division 
            drDivision.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drDivision;

        }

        /// <summary>
        /// Zeroes the local key, keeps the web key, and translates the company web key to the local
        /// company key.
        /// </summary>
        private void SetDivisionDataRowKeyValues(Division objDivision, ref dstDivision.tblDivisionRow drDivision)
        {
            clsDivision oobjDivision = new clsDivision();

            drDivision.lngPKDivision = 0;
            drDivision.lngWPKDivision = objDivision.lngWPKDivision;
            drDivision.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objDivision.lngWFKCompany);
            drDivision.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the division and, when the save succeeds, records its new local key on the staging
        /// row.
        /// </summary>
        private bool SaveDivisionAndUpdateTempStatus(dstDivision.tblDivisionRow drDivision, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsDivision objDivision = new clsDivision();

            drDivision.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objDivision.SaveRow(drDivision, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("Division", intPKJustInserted, drDivision.lngWPKDivision, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region Department

        /// <summary>
        /// Saves a graph's departments. Each one that saves adds an entry with its local key; a
        /// failed one clears the result without stopping the loop.
        /// </summary>
        private bool SaveDepartments(List<Department> lsDepartments, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstDepartment.tblDepartmentRow drDepartment;
            clsDepartment obBLLDepartment = new clsDepartment();

            foreach (Department oDepartment in lsDepartments)
            {

                drDepartment = GetDepartmentDataRowFromObject(oDepartment);
                SetDepartmentDataRowKeyValues(oDepartment, ref drDepartment);
                if (obBLLDepartment.SaveRow(drDepartment, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("Department", intPKJustInserted, oDepartment.lngWPKDepartment, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone department row: rebuilds it from XML, then saves it and links the
        /// staging row.
        /// </summary>
        private bool ReadDepartmentFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstDepartment.tblDepartmentRow drDepartment;
            Department objDepartment = new Department();

            try
            {

                //Deserialise to a tblDepartmentDataRow object
                drDepartment = CopyXMLToDepartmentDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveDepartmentAndUpdateTempStatus(drDepartment, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises Department XML into a mapped row ready for
        /// SaveDepartmentAndUpdateTempStatus.
        /// </summary>
        private dstDepartment.tblDepartmentRow CopyXMLToDepartmentDataRow(string strXMLData)
        {
            dstDepartment.tblDepartmentRow functionReturnValue;
            Department objDepartment = new Department();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(Department));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objDepartment = (Department)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetDepartmentDataRowFromObject(objDepartment);

                // Set the key values needed for the department record
                SetDepartmentDataRowKeyValues(objDepartment, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults first, then the portal values, then the Downloaded portal status.
        /// </summary>
        private dstDepartment.tblDepartmentRow GetDepartmentDataRowFromObject(Department objDepartmentDeserialize)
        {
            clsDepartment objDepartment = new clsDepartment();
            dstDepartment.tblDepartmentDataTable dtDepartment = new dstDepartment.tblDepartmentDataTable();
            dstDepartment.tblDepartmentRow drDepartment = (dstDepartment.tblDepartmentRow)dtDepartment.NewRow();

            drDepartment = (dstDepartment.tblDepartmentRow)dtDepartment.NewRow();
            objDepartment.SetRowDefaults(ref drDepartment);
            drDepartment = (dstDepartment.tblDepartmentRow)clsConversion.PopulateDataRowFromObject(drDepartment, objDepartmentDeserialize, true);

            #region 'Not set in Department 
            drDepartment.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drDepartment;

        }

        /// <summary>
        /// Applies the same key mapping as the other company children, with the company key
        /// resolved from its web key.
        /// </summary>
        private void SetDepartmentDataRowKeyValues(Department objDepartment, ref dstDepartment.tblDepartmentRow drDepartment)
        {
            clsDepartment oobjDepartment = new clsDepartment();

            drDepartment.lngPKDepartment = 0;
            drDepartment.lngWPKDepartment = objDepartment.lngWPKDepartment;
            drDepartment.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objDepartment.lngWFKCompany);
            drDepartment.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the department and links the staging row on success; otherwise it returns false.
        /// </summary>
        private bool SaveDepartmentAndUpdateTempStatus(dstDepartment.tblDepartmentRow drDepartment, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsDepartment objDepartment = new clsDepartment();

            drDepartment.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objDepartment.SaveRow(drDepartment, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("Department", intPKJustInserted, drDepartment.lngWPKDepartment, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region Location

        /// <summary>
        /// Saves a graph's locations, adding an entry with the new local key for each one that
        /// saves.
        /// </summary>
        private bool SaveLocations(List<VALRAVAN.Classes.WebAPI.Standard.Location> lsLocations, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstLocation.tblLocationRow drLocation;
            clsLocation obBLLLocation = new clsLocation();

            foreach (VALRAVAN.Classes.WebAPI.Standard.Location oLocation in lsLocations)
            {

                drLocation = GetLocationDataRowFromObject(oLocation);
                SetLocationDataRowKeyValues(oLocation, ref drLocation);
                if (obBLLLocation.SaveRow(drLocation, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("Location", intPKJustInserted, oLocation.lngWPKLocation, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone location row: rebuilds it from XML, then saves it and links the
        /// staging row.
        /// </summary>
        private bool ReadLocationFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstLocation.tblLocationRow drLocation;
            VALRAVAN.Classes.WebAPI.Standard.Location objLocation = new VALRAVAN.Classes.WebAPI.Standard.Location();

            try
            {

                //Deserialise to a tblLocationDataRow object
                drLocation = CopyXMLToLocationDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveLocationAndUpdateTempStatus(drLocation, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises Location XML and maps it into a row with translated keys.
        /// </summary>
        private dstLocation.tblLocationRow CopyXMLToLocationDataRow(string strXMLData)
        {
            dstLocation.tblLocationRow functionReturnValue;
            VALRAVAN.Classes.WebAPI.Standard.Location objLocation = new VALRAVAN.Classes.WebAPI.Standard.Location();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(VALRAVAN.Classes.WebAPI.Standard.Location));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objLocation = (VALRAVAN.Classes.WebAPI.Standard.Location)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetLocationDataRowFromObject(objLocation);

                // Set the key values needed for the location record
                SetLocationDataRowKeyValues(objLocation, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied values, then the Downloaded portal status.
        /// </summary>
        private dstLocation.tblLocationRow GetLocationDataRowFromObject(VALRAVAN.Classes.WebAPI.Standard.Location objLocationDeserialize)
        {
            clsLocation objLocation = new clsLocation();
            dstLocation.tblLocationDataTable dtLocation = new dstLocation.tblLocationDataTable();
            dstLocation.tblLocationRow drLocation = (dstLocation.tblLocationRow)dtLocation.NewRow();

            drLocation = (dstLocation.tblLocationRow)dtLocation.NewRow();
            objLocation.SetRowDefaults(ref drLocation);
            drLocation = (dstLocation.tblLocationRow)clsConversion.PopulateDataRowFromObject(drLocation, objLocationDeserialize, true);

            #region 'Not set in Location 
            drLocation.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drLocation;

        }

        /// <summary>
        /// Zeroes the local key, keeps the web key, and maps the company web key to the local key.
        /// </summary>
        private void SetLocationDataRowKeyValues(VALRAVAN.Classes.WebAPI.Standard.Location objLocation, ref dstLocation.tblLocationRow drLocation)
        {
            clsLocation oobjLocation = new clsLocation();

            drLocation.lngPKLocation = 0;
            drLocation.lngWPKLocation = objLocation.lngWPKLocation;
            drLocation.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objLocation.lngWFKCompany);
            drLocation.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the location and records its new local key on the staging row when the save
        /// succeeds.
        /// </summary>
        private bool SaveLocationAndUpdateTempStatus(dstLocation.tblLocationRow drLocation, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsLocation objLocation = new clsLocation();

            drLocation.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objLocation.SaveRow(drLocation, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("Location", intPKJustInserted, drLocation.lngWPKLocation, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region PayrollGroup

        /// <summary>
        /// Saves a graph's payroll groups. Each saved group adds an entry; a failure clears the
        /// result while the loop continues.
        /// </summary>
        private bool SavePayrollGroups(List<PayrollGroup> lsPayrollGroups, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstPayrollGroup.tblPayrollGroupRow drPayrollGroup;
            clsPayrollGroup obBLLPayrollGroup = new clsPayrollGroup();

            foreach (PayrollGroup oPayrollGroup in lsPayrollGroups)
            {

                drPayrollGroup = GetPayrollGroupDataRowFromObject(oPayrollGroup);
                SetPayrollGroupDataRowKeyValues(oPayrollGroup, ref drPayrollGroup);
                if (obBLLPayrollGroup.SaveRow(drPayrollGroup, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("PayrollGroup", intPKJustInserted, oPayrollGroup.lngWPKPayrollGroup, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone payroll group row: rebuilds it from XML, then saves it and links
        /// the staging row.
        /// </summary>
        private bool ReadPayrollGroupFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstPayrollGroup.tblPayrollGroupRow drPayrollGroup;
            PayrollGroup objPayrollGroup = new PayrollGroup();

            try
            {

                //Deserialise to a tblPayrollGroupDataRow object
                drPayrollGroup = CopyXMLToPayrollGroupDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SavePayrollGroupAndUpdateTempStatus(drPayrollGroup, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises PayrollGroup XML into a mapped row.
        /// </summary>
        private dstPayrollGroup.tblPayrollGroupRow CopyXMLToPayrollGroupDataRow(string strXMLData)
        {
            dstPayrollGroup.tblPayrollGroupRow functionReturnValue;
            PayrollGroup objPayrollGroup = new PayrollGroup();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(PayrollGroup));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objPayrollGroup = (PayrollGroup)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetPayrollGroupDataRowFromObject(objPayrollGroup);

                // Set the key values needed for the payroll group record
                SetPayrollGroupDataRowKeyValues(objPayrollGroup, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied portal values, then the Downloaded portal status.
        /// </summary>
        private dstPayrollGroup.tblPayrollGroupRow GetPayrollGroupDataRowFromObject(PayrollGroup objPayrollGroupDeserialize)
        {
            clsPayrollGroup objPayrollGroup = new clsPayrollGroup();
            dstPayrollGroup.tblPayrollGroupDataTable dtPayrollGroup = new dstPayrollGroup.tblPayrollGroupDataTable();
            dstPayrollGroup.tblPayrollGroupRow drPayrollGroup = (dstPayrollGroup.tblPayrollGroupRow)dtPayrollGroup.NewRow();

            drPayrollGroup = (dstPayrollGroup.tblPayrollGroupRow)dtPayrollGroup.NewRow();
            objPayrollGroup.SetRowDefaults(ref drPayrollGroup);
            drPayrollGroup = (dstPayrollGroup.tblPayrollGroupRow)clsConversion.PopulateDataRowFromObject(drPayrollGroup, objPayrollGroupDeserialize, true);

            #region 'Not set in PayrollGroup 
            drPayrollGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drPayrollGroup;

        }

        /// <summary>
        /// Uses the same key mapping as the other company children.
        /// </summary>
        private void SetPayrollGroupDataRowKeyValues(PayrollGroup objPayrollGroup, ref dstPayrollGroup.tblPayrollGroupRow drPayrollGroup)
        {
            clsPayrollGroup oobjPayrollGroup = new clsPayrollGroup();

            drPayrollGroup.lngPKPayrollGroup = 0;
            drPayrollGroup.lngWPKPayrollGroup = objPayrollGroup.lngWPKPayrollGroup;
            drPayrollGroup.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objPayrollGroup.lngWFKCompany);
            drPayrollGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the payroll group and links the staging row when the save succeeds.
        /// </summary>
        private bool SavePayrollGroupAndUpdateTempStatus(dstPayrollGroup.tblPayrollGroupRow drPayrollGroup, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsPayrollGroup objPayrollGroup = new clsPayrollGroup();

            drPayrollGroup.lngenmPortalStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objPayrollGroup.SaveRow(drPayrollGroup, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("PayrollGroup", intPKJustInserted, drPayrollGroup.lngWPKPayrollGroup, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region EOYTotal

        /// <summary>
        /// Saves a graph's end-of-year totals. Each one that saves adds an entry with its local
        /// key; a failed one clears the result without stopping the loop.
        /// </summary>
        private bool SaveEOYTotals(List<EOYTotal> lsEOYTotals, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstEOYTotal.tblEOYTotalRow drEOYTotal;
            clsEOYTotal obBLLEOYTotal = new clsEOYTotal();

            foreach (EOYTotal oEOYTotal in lsEOYTotals)
            {

                drEOYTotal = GetEOYTotalDataRowFromObject(oEOYTotal);
                SetEOYTotalDataRowKeyValues(oEOYTotal, ref drEOYTotal);

                if (obBLLEOYTotal.SaveRow(drEOYTotal, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("EOYTotal", intPKJustInserted, oEOYTotal.lngWPKEOYTotal, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone EOY total row: rebuilds it from XML, then saves it and links the
        /// staging row.
        /// </summary>
        private bool ReadEOYTotalFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstEOYTotal.tblEOYTotalRow drEOYTotal;
            EOYTotal objEOYTotal = new EOYTotal();

            try
            {

                //Deserialise to a tblEOYTotalDataRow object
                drEOYTotal = CopyXMLToEOYTotalDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveEOYTotalAndUpdateTempStatus(drEOYTotal, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises EOYTotal XML into a mapped row with translated keys.
        /// </summary>
        private dstEOYTotal.tblEOYTotalRow CopyXMLToEOYTotalDataRow(string strXMLData)
        {
            dstEOYTotal.tblEOYTotalRow functionReturnValue;
            EOYTotal objEOYTotal = new EOYTotal();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(EOYTotal));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objEOYTotal = (EOYTotal)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetEOYTotalDataRowFromObject(objEOYTotal);

                // Set the key values needed for the EOY total record
                SetEOYTotalDataRowKeyValues(objEOYTotal, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// EOY totals use the lngenmPortalRowStatus column, which is set to Downloaded after the
        /// copy.
        /// </summary>
        private dstEOYTotal.tblEOYTotalRow GetEOYTotalDataRowFromObject(EOYTotal objEOYTotalDeserialize)
        {
            clsEOYTotal objEOYTotal = new clsEOYTotal();
            dstEOYTotal.tblEOYTotalDataTable dtEOYTotal = new dstEOYTotal.tblEOYTotalDataTable();
            dstEOYTotal.tblEOYTotalRow drEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();

            drEOYTotal = (dstEOYTotal.tblEOYTotalRow)dtEOYTotal.NewRow();
            objEOYTotal.SetRowDefaults(ref drEOYTotal);
            drEOYTotal = (dstEOYTotal.tblEOYTotalRow)clsConversion.PopulateDataRowFromObject(drEOYTotal, objEOYTotalDeserialize, true);

            #region 'Not set in EOYTotal 
            drEOYTotal.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drEOYTotal;

        }

        /// <summary>
        /// Zeroes the local key, keeps the web key, and maps the company web key to the local
        /// company key.
        /// </summary>
        private void SetEOYTotalDataRowKeyValues(EOYTotal objEOYTotal, ref dstEOYTotal.tblEOYTotalRow drEOYTotal)
        {
            clsEOYTotal oobjEOYTotal = new clsEOYTotal();

            drEOYTotal.lngPKEOYTotal = 0;
            drEOYTotal.lngWPKEOYTotal = objEOYTotal.lngWPKEOYTotal;
            drEOYTotal.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objEOYTotal.lngWFKCompany);
            drEOYTotal.lngenmPortalRowStatus= (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the EOY total and links the staging row on success.
        /// </summary>
        private bool SaveEOYTotalAndUpdateTempStatus(dstEOYTotal.tblEOYTotalRow drEOYTotal, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsEOYTotal objEOYTotal = new clsEOYTotal();

            drEOYTotal.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objEOYTotal.SaveRow(drEOYTotal, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("EOYTotal", intPKJustInserted, drEOYTotal.lngWPKEOYTotal, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region AdditionDeduction

        /// <summary>
        /// Saves a graph's additions and deductions. Each one that saves adds an entry; a failure
        /// clears the result, and the remaining items are still attempted.
        /// </summary>
        private bool SaveAdditionDeductions(List<AdditionDeduction> lsAdditionDeductions, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction;
            clsAdditionDeduction obBLLAdditionDeduction = new clsAdditionDeduction();

            foreach (AdditionDeduction oAdditionDeduction in lsAdditionDeductions)
            {

                drAdditionDeduction = GetAdditionDeductionDataRowFromObject(oAdditionDeduction);
                SetAdditionDeductionDataRowKeyValues(oAdditionDeduction, ref drAdditionDeduction);

                if (obBLLAdditionDeduction.SaveRow(drAdditionDeduction, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("AdditionDeduction", intPKJustInserted, oAdditionDeduction.lngWPKAdditionDeduction, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone addition/deduction row: rebuilds it from XML, then saves it and
        /// links the staging row.
        /// </summary>
        private bool ReadAdditionDeductionFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction;
            AdditionDeduction objAdditionDeduction = new AdditionDeduction();

            try
            {

                //Deserialise to a tblAdditionDeductionDataRow object
                drAdditionDeduction = CopyXMLToAdditionDeductionDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveAdditionDeductionAndUpdateTempStatus(drAdditionDeduction, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises AdditionDeduction XML into a mapped row.
        /// </summary>
        private dstAdditionDeduction.tblAdditionDeductionRow CopyXMLToAdditionDeductionDataRow(string strXMLData)
        {
            dstAdditionDeduction.tblAdditionDeductionRow functionReturnValue;
            AdditionDeduction objAdditionDeduction = new AdditionDeduction();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(AdditionDeduction));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objAdditionDeduction = (AdditionDeduction)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetAdditionDeductionDataRowFromObject(objAdditionDeduction);

                // Set the key values needed for the addition deduction record
                SetAdditionDeductionDataRowKeyValues(objAdditionDeduction, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied portal values, then the Downloaded status in
        /// lngenmPortalRowStatus.
        /// </summary>
        private dstAdditionDeduction.tblAdditionDeductionRow GetAdditionDeductionDataRowFromObject(AdditionDeduction objAdditionDeductionDeserialize)
        {
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();
            dstAdditionDeduction.tblAdditionDeductionDataTable dtAdditionDeduction = new dstAdditionDeduction.tblAdditionDeductionDataTable();
            dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();

            drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)dtAdditionDeduction.NewRow();
            objAdditionDeduction.SetRowDefaults(ref drAdditionDeduction);
            drAdditionDeduction = (dstAdditionDeduction.tblAdditionDeductionRow)clsConversion.PopulateDataRowFromObject(drAdditionDeduction, objAdditionDeductionDeserialize, true);

            #region 'Not set in AdditionDeduction 
            drAdditionDeduction.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drAdditionDeduction;

        }

        /// <summary>
        /// Besides the usual key mapping, this calls SetAdditionDeductionForeignKeys, which runs
        /// only after lngFKCompany already holds the local company key.
        /// </summary>
        private void SetAdditionDeductionDataRowKeyValues(AdditionDeduction objAdditionDeduction, ref dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction)
        {
            clsAdditionDeduction oobjAdditionDeduction = new clsAdditionDeduction();

            drAdditionDeduction.lngPKAdditionDeduction = 0;
            drAdditionDeduction.lngWPKAdditionDeduction = objAdditionDeduction.lngWPKAdditionDeduction;
            drAdditionDeduction.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objAdditionDeduction.lngWFKCompany);
            oobjAdditionDeduction.SetAdditionDeductionForeignKeys(ref drAdditionDeduction);
            drAdditionDeduction.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the addition/deduction and links the staging row on success.
        /// </summary>
        private bool SaveAdditionDeductionAndUpdateTempStatus(dstAdditionDeduction.tblAdditionDeductionRow drAdditionDeduction, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsAdditionDeduction objAdditionDeduction = new clsAdditionDeduction();

            drAdditionDeduction.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objAdditionDeduction.SaveRow(drAdditionDeduction, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("AdditionDeduction", intPKJustInserted, drAdditionDeduction.lngWPKAdditionDeduction, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region PensionFund

        /// <summary>
        /// Saves a graph's pension funds. CopyTempNewRecordCompanyComplete saves them after AE
        /// groups and payment sources, which their key mapping looks up by web key.
        /// </summary>
        private bool SavePensionFunds(List<PensionFund> lsPensionFunds, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstPensionFund.tblPensionFundRow drPensionFund;
            clsPensionFund obBLLPensionFund = new clsPensionFund();

            foreach (PensionFund oPensionFund in lsPensionFunds)
            {
                drPensionFund = GetPensionFundDataRowFromObject(oPensionFund);
                SetPensionFundDataRowKeyValues(oPensionFund, ref drPensionFund);
                if (obBLLPensionFund.SaveRow(drPensionFund, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("PensionFund", intPKJustInserted, oPensionFund.lngWPKPensionFund, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone pension fund row: rebuilds it from XML, then saves it and links the
        /// staging row.
        /// </summary>
        private bool ReadPensionFundFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstPensionFund.tblPensionFundRow drPensionFund;
            PensionFund objPensionFund = new PensionFund();

            try
            {

                //Deserialise to a tblPensionFundDataRow object
                drPensionFund = CopyXMLToPensionFundDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SavePensionFundAndUpdateTempStatus(drPensionFund, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises PensionFund XML into a row with all of its foreign keys translated.
        /// </summary>
        private dstPensionFund.tblPensionFundRow CopyXMLToPensionFundDataRow(string strXMLData)
        {
            dstPensionFund.tblPensionFundRow functionReturnValue;
            PensionFund objPensionFund = new PensionFund();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(PensionFund));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objPensionFund = (PensionFund)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetPensionFundDataRowFromObject(objPensionFund);

                // Set the key values needed for the pension fund record
                SetPensionFundDataRowKeyValues(objPensionFund, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied portal values, then the Downloaded status in
        /// lngenmPortalRowStatus.
        /// </summary>
        private dstPensionFund.tblPensionFundRow GetPensionFundDataRowFromObject(PensionFund objPensionFundDeserialize)
        {
            clsPensionFund objPensionFund = new clsPensionFund();
            dstPensionFund.tblPensionFundDataTable dtPensionFund = new dstPensionFund.tblPensionFundDataTable();
            dstPensionFund.tblPensionFundRow drPensionFund = (dstPensionFund.tblPensionFundRow)dtPensionFund.NewRow();

            drPensionFund = (dstPensionFund.tblPensionFundRow)dtPensionFund.NewRow();
            objPensionFund.SetRowDefaults(ref drPensionFund);
            drPensionFund = (dstPensionFund.tblPensionFundRow)clsConversion.PopulateDataRowFromObject(drPensionFund, objPensionFundDeserialize, true);

            #region 'Not set in PensionFund 
            drPensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drPensionFund;

        }

        /// <summary>
        /// Zeroes the local key and translates the company, AE group, payment source and
        /// beneficiary web keys into local keys. The web key is not assigned here, so
        /// SavePensionFundAndUpdateTempStatus reads the value the generic copy left.
        /// </summary>
        private void SetPensionFundDataRowKeyValues(PensionFund objPensionFund, ref dstPensionFund.tblPensionFundRow drPensionFund)
        {
            clsPensionFund oobjPensionFund = new clsPensionFund();

            drPensionFund.lngPKPensionFund = 0;
            drPensionFund.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objPensionFund.lngWFKCompany);
            drPensionFund.lngFKAEGroup = clsAEGroup.GetAEGroupPKFromWPK(objPensionFund.lngWFKAEGroup);
            drPensionFund.lngFKPaymentSource = clsPaymentSource.GetPaymentSourcePKFromWPK(objPensionFund.lngWFKPaymentSource);
            drPensionFund.lngFKBeneficiary = clsBeneficiary.GetBeneficiaryPKFromWPK(objPensionFund.lngWFKBeneficiary);
            // Uses the company's general ledger entry returned by GetNoneByFKCompany. It reads
            // lngFKCompany, so it has to stay after the line that sets that key.
            drPensionFund.lngFKGeneralLedger = clsGeneralLedger.GetNoneByFKCompany(drPensionFund.lngFKCompany);
            drPensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the pension fund and links the staging row on success.
        /// </summary>
        private bool SavePensionFundAndUpdateTempStatus(dstPensionFund.tblPensionFundRow drPensionFund, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsPensionFund objPensionFund = new clsPensionFund();

            drPensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objPensionFund.SaveRow(drPensionFund, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("PensionFund", intPKJustInserted, drPensionFund.lngWPKPensionFund, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region Employee

        /// <summary>
        /// Saves the employees inside a company graph. Each saved employee's pension funds are
        /// saved after it.
        /// </summary>
        private bool SaveEmployees(List<EmployeeComplete> lsEmployees, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Starts true and is cleared by any employee or pension fund that fails. One failure
            // does not stop the remaining employees.
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstEmployee.tblEmployeeRow drEmployee;
            clsEmployee obBLLEmployee = new clsEmployee();

            foreach (EmployeeComplete oComplete in lsEmployees)
            {

                drEmployee = GetEmployeeDataRowFromObject(oComplete .Employee );
                SetEmployeeDataRowKeyValues(oComplete .Employee , ref drEmployee);
                // Foreign keys must resolve before the save is attempted. An employee that fails
                // here or at SaveRow adds no entry, and its pension funds are not attempted.
                if ( obBLLEmployee.SetEmployeeForeignKeys(ref drEmployee ))
                    if (obBLLEmployee.SaveRow(drEmployee, ref intPKJustInserted, ref rlsBLLMessage))
                    {
                        // The entry is added before the pension funds are saved, using the new
                        // local employee key.
                        AddToNewRecordsRowSyncStateList("Employee", intPKJustInserted , oComplete .Employee .lngWPKEmployee , 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                        if (!SaveEmployeePensionFunds(oComplete.EmployeePensionFunds, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage)) functionReturnValue = false;
                    }
                    else
                    {
                        functionReturnValue = false;
                    }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Rebuilds an employee row from XML holding a plain Employee, not a graph, then saves it
        /// and links the staging row through SaveEmployeeAndUpdateTempStatus.
        /// </summary>
        private bool ReadEmployeeFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstEmployee.tblEmployeeRow drEmployee;
            Employee objEmployee = new Employee();

            try
            {

                //Deserialise to a tblEmployeeDataRow object
                drEmployee = CopyXMLToEmployeeDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveEmployeeAndUpdateTempStatus(drEmployee, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Deserialises Employee XML and maps it, applying the key overload that translates the
        /// company web key.
        /// </summary>
        private dstEmployee.tblEmployeeRow CopyXMLToEmployeeDataRow(string strXMLData)
        {
            dstEmployee.tblEmployeeRow functionReturnValue;
            Employee objEmployee = new Employee();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(Employee));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objEmployee = (Employee)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetEmployeeDataRowFromObject(objEmployee);

                // Set the key values needed for the employee record
                SetEmployeeDataRowKeyValues(objEmployee, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Sets the local key to 0, keeps the web key, and translates the company web key.
        /// blnNoPostponement is set true after the copy, so a value copied from the portal does not
        /// survive.
        /// </summary>
        private void SetEmployeeDataRowKeyValues(Employee objEmployee, ref dstEmployee.tblEmployeeRow drEmployee)
        {
            clsEmployee oobjEmployee = new clsEmployee();

            drEmployee.lngPKEmployee = 0;
            drEmployee.lngWPKEmployee = objEmployee.lngWPKEmployee;
            drEmployee.lngFKCompany = clsCompany.GetCompanyPKFromWPK(objEmployee.lngWFKCompany);
            drEmployee.blnNoPostponement = true;
            drEmployee.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the employee row and links the staging row to the new local key when the save
        /// succeeds.
        /// </summary>
        private bool SaveEmployeeAndUpdateTempStatus(dstEmployee.tblEmployeeRow drEmployee, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsEmployee objEmployee = new clsEmployee();

            drEmployee.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objEmployee.SaveRow(drEmployee, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("Employee", intPKJustInserted, drEmployee.lngWPKEmployee, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #region EmployeePensionFund

        /// <summary>
        /// Saves the pension funds of one employee graph. Each saved fund adds an entry with its
        /// local key; a failure clears the result, but the remaining funds are still attempted.
        /// </summary>
        private bool SaveEmployeePensionFunds(List<EmployeePensionFund> lsEmployeePensionFunds, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = true;
            int intPKJustInserted = 0;
            dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund;
            clsEmployeePensionFund obBLLEmployeePensionFund = new clsEmployeePensionFund();

            foreach (EmployeePensionFund oEmployeePensionFund in lsEmployeePensionFunds)
            {
                drEmployeePensionFund = GetEmployeePensionFundDataRowFromObject(oEmployeePensionFund);
                SetEmployeePensionFundDataRowKeyValues(oEmployeePensionFund, ref drEmployeePensionFund);
                if (obBLLEmployeePensionFund.SaveRow(drEmployeePensionFund, ref intPKJustInserted, ref rlsBLLMessage))
                {
                    AddToNewRecordsRowSyncStateList("EmployeePensionFund", intPKJustInserted, oEmployeePensionFund.lngWPKEmployeePensionFund, 0, Portal.Enums.RowSyncState.SynchronisedSuccessfully, Portal.Enums.RowState.Downloaded, ref lsNewRecordsKeysAndSyncState);
                }
                else
                {
                    functionReturnValue = false;
                }

            }

            return functionReturnValue;
        }

        /// <summary>
        /// Accepts a standalone employee pension fund row: rebuilds it from XML, then saves it and
        /// links the staging row.
        /// </summary>
        private bool ReadEmployeePensionFundFromTempNewRecordAndSave(dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund;
            EmployeePensionFund objEmployeePensionFund = new EmployeePensionFund();

            try
            {

                //Deserialise to a tblEmployeePensionFundDataRow object
                drEmployeePensionFund = CopyXMLToEmployeePensionFundDataRow(drTempNewRecord.strXMLData);

                // Save the data and update the temp record status
                functionReturnValue = SaveEmployeePensionFundAndUpdateTempStatus(drEmployeePensionFund, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);

            }
            catch (Exception ex)
            {
                throw ex;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Public helper that deserialises EmployeePensionFund XML into a row with its employee, AE
        /// group and payment source keys translated.
        /// </summary>
        public dstEmployeePensionFund.tblEmployeePensionFundRow CopyXMLToEmployeePensionFundDataRow(string strXMLData)
        {
            dstEmployeePensionFund.tblEmployeePensionFundRow functionReturnValue;
            EmployeePensionFund objEmployeePensionFund = new EmployeePensionFund();
            NewRecordsKeysAndSyncState objNewRecordsKeysAndSyncState = new NewRecordsKeysAndSyncState();

            try
            {
                //Deserialise the xml
                XmlSerializer deserializer = new XmlSerializer(typeof(EmployeePensionFund));
                using (TextReader textReader = new StringReader(strXMLData))
                {
                    objEmployeePensionFund = (EmployeePensionFund)deserializer.Deserialize(textReader);
                }

                //Create a new data row object
                functionReturnValue = GetEmployeePensionFundDataRowFromObject(objEmployeePensionFund);

                // Set the key values needed for the employee pension fund record
                SetEmployeePensionFundDataRowKeyValues(objEmployeePensionFund, ref functionReturnValue);

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Applies defaults, then the copied portal values, then the Downloaded status in
        /// lngenmPortalRowStatus.
        /// </summary>
        private dstEmployeePensionFund.tblEmployeePensionFundRow GetEmployeePensionFundDataRowFromObject(EmployeePensionFund objEmployeePensionFundDeserialize)
        {
            clsEmployeePensionFund objEmployeePensionFund = new clsEmployeePensionFund();
            dstEmployeePensionFund.tblEmployeePensionFundDataTable dtEmployeePensionFund = new dstEmployeePensionFund.tblEmployeePensionFundDataTable();
            dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund = (dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePensionFund.NewRow();

            drEmployeePensionFund = (dstEmployeePensionFund.tblEmployeePensionFundRow)dtEmployeePensionFund.NewRow();
            objEmployeePensionFund.SetRowDefaults(ref drEmployeePensionFund);
            drEmployeePensionFund = (dstEmployeePensionFund.tblEmployeePensionFundRow)clsConversion.PopulateDataRowFromObject(drEmployeePensionFund, objEmployeePensionFundDeserialize, true);

            #region 'Not set in EmployeePensionFund 
            drEmployeePensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            #endregion

            return drEmployeePensionFund;

        }

        /// <summary>
        /// Translates the employee, AE group and payment source web keys into local keys. The local
        /// key and the web key are not assigned here, so they keep the values
        /// GetEmployeePensionFundDataRowFromObject left.
        /// </summary>
        private void SetEmployeePensionFundDataRowKeyValues(EmployeePensionFund objEmployeePensionFund, ref dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund)
        {
            clsEmployeePensionFund oobjEmployeePensionFund = new clsEmployeePensionFund();

            // The employee is found by its web key, which is why both graph paths save an employee
            // before its pension funds.
            drEmployeePensionFund.lngFKEmployee = clsEmployee.GetEmployeePKFromWPK(objEmployeePensionFund.lngWFKEmployee);
            drEmployeePensionFund.lngFKAEGroup = clsAEGroup.GetAEGroupPKFromWPK(objEmployeePensionFund.lngWFKAEGroup);
            drEmployeePensionFund.lngFKPaymentSource = clsPaymentSource.GetPaymentSourcePKFromWPK(objEmployeePensionFund.lngWFKPaymentSource);
            drEmployeePensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;
        }

        /// <summary>
        /// Saves the employee pension fund and links the staging row on success.
        /// </summary>
        private bool SaveEmployeePensionFundAndUpdateTempStatus(dstEmployeePensionFund.tblEmployeePensionFundRow drEmployeePensionFund, dstTempNewRecord.tblTempNewRecordRow drTempNewRecord, ref List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool functionReturnValue = false;
            int intPKJustInserted = 0;
            clsEmployeePensionFund objEmployeePensionFund = new clsEmployeePensionFund();

            drEmployeePensionFund.lngenmPortalRowStatus = (int)Portal.Enums.RowState.Downloaded;

            if (objEmployeePensionFund.SaveRow(drEmployeePensionFund, ref intPKJustInserted, ref rlsBLLMessage))
            {
                functionReturnValue = UpdateEntityPrimaryKeyInTempNewRecord("EmployeePensionFund", intPKJustInserted, drEmployeePensionFund.lngWPKEmployeePensionFund, drTempNewRecord, ref lsNewRecordsKeysAndSyncState, ref rlsBLLMessage);
            }
            else
            {
                functionReturnValue = false;
            }

            return functionReturnValue;
        }

        #endregion

        #endregion

        #region Update Data in Local DB

        /// <summary>
        /// Moves the process state of each staging row named in the list to the given state.
        /// Entries with staging key 0, such as children saved inside a graph or items acknowledged
        /// straight after download, have no staging row and are skipped. A failed update adds a
        /// warning naming the entity and key and clears the result, and the loop continues. An
        /// empty list returns true.
        /// </summary>
        private bool UpdateSyncProcessStateInLocalDB(List<NewRecordsKeysAndSyncState> lsNewRecordsKeysAndSyncState, Payroll.Enums.SyncProcessState lngenmSyncProcessState, ref List<clsBLLMessage> rlsMessage)
        {
            bool functionReturnValue = true;
            clsTempNewRecord objTempNewRecord = new clsTempNewRecord();

            try
            {
                foreach (NewRecordsKeysAndSyncState o in lsNewRecordsKeysAndSyncState)
                {
                    if (o.lngPKTempNewRecord == 0) continue;

                    if (!objTempNewRecord.UpdateTempNewRecordProcessState(o.lngPKTempNewRecord, lngenmSyncProcessState))
                    {
                        // The warning names the entity and the staging key, so the row that failed
                        // to move can be found in tblTempNewRecord.
                        rlsMessage.Add(new clsBLLMessage("Unable to update tblTempNewRecord state for " + o.strEntity + " with lngPKTempNewRecord key of  " + o.lngPKTempNewRecord, clsEnum.enmMessageType.Warning));
                        functionReturnValue = false;
                    }

                }

            }
            catch (System.Net.WebException wex)
            {
                rlsMessage.Add(new clsBLLMessage("Error", "", wex.Message, VALRAVAN.clsEnum.enmMessageType.Warning));
                // Catch the not found error
            }
            catch (Exception)
            {
                throw;
            }

            return functionReturnValue;
        }

        #endregion
    }
}
