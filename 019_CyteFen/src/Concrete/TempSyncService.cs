using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs.Request;
using VALRAVAN.Classes.WebAPI.DTOs.Response;
using VALRAVAN.Classes.WebAPI.Models.DTOs.Request;
using IXVENOR.Datasets.Standard;
using CyteFen.Abstract;
using System;
using System.Collections.Generic;

namespace CyteFen.Concrete
{
    /// <summary>
    /// Temp Sync Level Service
    /// </summary>
    public class TempSyncService : ITempSyncService
    {
        /// <summary>
        /// Entity name used to find temp sync rows for payments that the portal has confirmed as
        /// processed.
        /// </summary>
        private const string PAY = "Pay";

        #region Public Methods

        public void DeleteBackProcessedPayments(List<SaveResultDto> lsSaveResults)
        {
            var objBLLTempSync = new clsTempSync();
            foreach (SaveResultDto objSaveResultDto in lsSaveResults)
            {
                // One delete per save result, matched on the portal's global id; an empty list
                // deletes nothing.
                objBLLTempSync.DeleteRowByGlobalIdAndEntity(objSaveResultDto.strId, PAY);
            }
        }

        /// <summary>
        /// Save and submit the temp sync entity to DELETE this entity on the Portal Server.
        /// </summary>
        /// <param name="strEntity"></param>
        /// <param name="intPKLocal"></param>
        /// <param name="intPKWeb"></param>
        /// <param name="intCurrentRowStatus"></param>
        /// <param name="lngWFKCompany"></param>
        /// <param name="lngPKUser"></param>
        /// <param name="strCustomerId"></param>
        /// <param name="strId"></param>
        /// <returns></returns>
        public bool DeletePortalRecords(string strEntity, int intPKLocal, long intPKWeb, int intCurrentRowStatus, int lngWFKCompany, int lngPKUser, string strCustomerId, string strId)
        {
            // The local delete marker is saved first, and the portal is only told about the
            // deletion if that save worked.
            bool blnReturn = SaveTempSyncDeleteForEntity(strEntity, intPKLocal, intPKWeb, intCurrentRowStatus, lngWFKCompany, strId);

            if (blnReturn == false)
                return false;

            var objCustomerDeletedRecordsDto = new CustomerDeletedRecordsDto();
            // The portal takes a list of deletions, but this sends a one-item list holding just
            // this record.
            var objCustomerDeletedRecordDto = new CustomerDeletedRecordDto(strId, strEntity);
            objCustomerDeletedRecordsDto.DeletedRecords = new List<CustomerDeletedRecordDto>();

            objCustomerDeletedRecordsDto.DeletedRecords.Add(objCustomerDeletedRecordDto);
            return SubmitCustomerDeletedRecordDto(objCustomerDeletedRecordsDto, lngPKUser, strCustomerId);
        }

        /// <summary>
        /// Saves the temptable with delete operation entity state.
        /// </summary>
        /// <param name="strEntity">The string entity.</param>
        /// <param name="intPKLocal">The int pk local.</param>
        /// <param name="intPKWeb">The int pk web.</param>
        /// <param name="intCurrentRowStatus">The int current row status.</param>
        /// <param name="lngWFKCompany"></param>
        /// <param name="strId"></param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public bool SaveTempSyncDeleteForEntity(string strEntity, int intPKLocal, long intPKWeb, int intCurrentRowStatus, int lngWFKCompany, string strId)
        {
            var objBLLTempSync = new VALRAVAN.clsTempSync();
            var dtTempSync = new dstTempSync.tblTempSyncDataTable();
            var dr = (dstTempSync.tblTempSyncRow)dtTempSync.NewRow();
            
            int intRowsAffected = 0;
            var objBLLMessages = new System.Collections.Generic.List<VALRAVAN.clsBLLMessage>();
            bool blnReturn = true;

            try
            {
                //Check if the record's current row status flag has been set to Insert or Update
                //    If Yes save a temptable record with a delete operation for that entity
                if (intCurrentRowStatus == (int) GalneRen.Portal.Enums.DatabaseOperation.Insert ||
                    intCurrentRowStatus == (int) GalneRen.Portal.Enums.DatabaseOperation.Update)
                {
                    dr.strEntityName = strEntity;
                    dr.lngenmOperation = (int) GalneRen.Portal.Enums.DatabaseOperation.Delete;
                    dr.lngLocalPrimaryKey = intPKLocal;
                    // The web key comes in as long and is narrowed to int here; a value above
                    // int.MaxValue wraps around under the default unchecked arithmetic.
                    dr.lngWebPrimaryKey = (int)intPKWeb;
                    // The marker is stored as Synced straight away, because the delete is sent to
                    // the portal right after this in DeletePortalRecords.
                    dr.lngenmPortalRowStatus = (int)GalneRen.Portal.Enums.SyncState.Synced;
                    dr.lngWFKCompany = lngWFKCompany;
                    dr.strId = strId;
                    blnReturn = objBLLTempSync.SaveRow(dr, ref intRowsAffected, ref objBLLMessages);
                }
            }
            catch (Exception e)
            {
                throw e;
            }

            return blnReturn;
       }
        #endregion
        #region Private Methods
        /// <summary>
        /// Submits the deleted records DTO payload to the Portal.
        /// </summary>
        /// <param name="lsCustomerDeletedRecordDto">The deleted records payload.</param>
        /// <param name="lngPKUser">The user submitting the payload.</param>
        /// <param name="strCustomerId">The customer id on the Portal.</param>
        private static bool SubmitCustomerDeletedRecordDto(CustomerDeletedRecordsDto lsCustomerDeletedRecordDto, int lngPKUser, string strCustomerId)
        {

            if (lsCustomerDeletedRecordDto == null)
                throw new ArgumentNullException();

            // A user key of zero or less counts as missing and is treated the same as a null
            // argument.
            if (lngPKUser <= 0)
                throw new ArgumentNullException();

            if (String.IsNullOrEmpty(strCustomerId) == true)
                throw new ArgumentNullException();

            // Example: customer id "C1" gives "<API2 base>customers/C1/deletedrecords", so the
            // base URI has to end with a slash.
            string strAPIToUse = CyteFen.clsWebApi.GetAPI2URI() + "customers/" + strCustomerId + "/deletedrecords";


            WebApiClient objWebApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.POST, strAPIToUse);

            var objBLLMessages = new System.Collections.Generic.List<VALRAVAN.clsBLLMessage>();
            // Failure means both a null response and at least one message; a null response with no
            // messages still counts as success.
            if (objWebApiClient.SubmitObjectToPortal(lsCustomerDeletedRecordDto, lngPKUser, ref objBLLMessages) == null &&  objBLLMessages.Count > 0)
                return false;

            return true;

        }
        #endregion
    }
}
