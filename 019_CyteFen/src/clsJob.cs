/*
 * Fetches portal jobs by id, reports the errors a job carries, and copies job fields to and from
 * local portal job rows. GetJob reads a job from the Jobs endpoint. UpdateLocalJob finds the local
 * row with the same job id, overwrites its job fields and saves it. ProcessPortalJobErrors parses
 * the job's strData as a result response and adds one error message per result. The row builders
 * create rows from a new data table without adding them to it, so the rows stay detached until a
 * caller adds or saves them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CyteFen.Models;
using VALRAVAN;
using IXVENOR.Datasets.Standard;
using GalneRen.Portal.Enums;
using Newtonsoft.Json;
using VALRAVAN.Classes.WebAPI.Responses;
using CyteFen;
using GalneRen.WebResponse.Enums;
using Action = GalneRen.WebResponse.Enums.Action;

namespace CyteFen
{
    public class clsJob
    {
        /// <summary>
        /// Gets the job matching the job guid
        /// </summary>
        /// <param name="strJobId">job id/guid</param>
        /// <param name="intFKUser">local user's database id</param>
        /// <param name="rlsMessage">reference to list of BLL messages</param>
        /// <returns>Job object or null</returns>
        public static Job GetJob(string strJobId, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            var strJson = "";
            var strURI = "";
            // Starts as an empty Job, so when the portal call returns false the caller gets this
            // empty object, not null; null comes back only when the response deserializes to null.
            var objJob = new Job();

            try
            {
                strURI = clsWebApi.GetAPIURI() + "Jobs/" + strJobId;

                // clsWebApi fills strJson by reference, and the body is parsed only on a true
                // return.
                if (clsWebApi.ReturnObjectFromPortal(ref strJson, intFKUser, strURI, Action.Get, ref rlsMessage))
                {
                    objJob = JsonConvert.DeserializeObject<Job>(strJson);

                    if (objJob == null)
                    {
                        rlsMessage.Add(new clsBLLMessage("Error retrieving job",
                                clsEnum.enmMessageType.Error));
                    }
                }
            }
            catch (System.Net.WebException ex)
            {
                throw ex;
            }

            return objJob;
        }

        public static bool UpdateLocalJob(Job objJob, ref List<clsBLLMessage> rlsMessages)
        {
            var dt = new dstPortalJob.tblPortalJobDataTable();
            var objClsBll = new clsPortalJob();

            // Returns false when the lookup fails, without adding a message of its own.
            if (!objClsBll.GetRowsByJobId(objJob.strJobId, ref dt))
            {
                return false;
            }

            int lngPKPortalJob = 0;
            // Only the first matching row is updated; the job's values are copied onto it before
            // it is saved.
            var dr = TransferValuesFromRowToJob(dt[0], objJob);
            return objClsBll.SaveRow(dr, ref lngPKPortalJob, ref rlsMessages);
        }

        public static void ProcessPortalJobErrors(Job objJob, ref List<clsBLLMessage> rlsMessages)
        {
            // Data of two characters or fewer, such as "{}" or "[]", is treated as carrying no
            // usable errors and yields a generic message instead.
            if (!(objJob.strData.Length > 2))
            {
                rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, "An unexpected error occurred processing job", clsEnum.enmMessageType.Error));
                return;
            }

            var objResultResponse = JsonConvert.DeserializeObject<clsResultResponse>(objJob.strData);

            // A payload that deserializes to null returns without adding any message, unlike the
            // short-data and empty-result cases.
            if (objResultResponse == null)
            {
                return;
            }
            if (objResultResponse.lsResult == null || !objResultResponse.lsResult.Any())
            {
                rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, "An unexpected error occurred processing job", clsEnum.enmMessageType.Error));
                return;
            }
            foreach (var objResult in objResultResponse.lsResult)
            {
                rlsMessages.Add(new clsBLLMessage("", "Job: " + objJob.strJobId, objResult.strMessage, clsEnum.enmMessageType.Error));   
            }
        }

        /// <summary>
        /// Builds a full row for a new job: the portal transaction key, tax value and pay frequency
        /// come from the caller, and the key is set to 0 for a new record.
        /// </summary>
        public static dstPortalJob.tblPortalJobRow GetNewRowFromJob(Job objJob, int lngPKPortalTransaction, int lngTaxWM, int lngenmPayFrequency)
        {
            var dt = new dstPortalJob.tblPortalJobDataTable();
            var dr = (dstPortalJob.tblPortalJobRow)dt.NewRow();
            dr.dtmCreated = objJob.dtmCreated;
            dr.lngenmJobStage = objJob.lngenmJobStage;
            dr.lngenmJobStatus = objJob.lngenmJobStatus;
            dr.lngenmPayFrequency = lngenmPayFrequency;
            dr.lngPercentageCompletion = objJob.lngPercentageCompletion;
            dr.lngTaxWM = lngTaxWM;
            dr.strData = objJob.strData;
            dr.strJobId = objJob.strJobId;
            dr.lngFKPortalTransaction = lngPKPortalTransaction;
            dr.lngPKPortalJob = 0;
            return dr;
        }

        /// <summary>
        /// Sets only the job's own fields; the transaction key, tax value and pay frequency stay at
        /// the row's defaults.
        /// </summary>
        public static dstPortalJob.tblPortalJobRow GetRowFromJob(Job objJob)
        {
            var dt = new dstPortalJob.tblPortalJobDataTable();
            var dr = (dstPortalJob.tblPortalJobRow)dt.NewRow();
            dr.dtmCreated = objJob.dtmCreated;
            dr.lngenmJobStage = objJob.lngenmJobStage;
            dr.lngenmJobStatus = objJob.lngenmJobStatus;
            dr.lngPercentageCompletion = objJob.lngPercentageCompletion;
            dr.strData = objJob.strData;
            dr.strJobId = objJob.strJobId;
            return dr;
        }

        /// <summary>
        /// Copies the job's values onto the given row and returns that same row, leaving its key,
        /// transaction key, tax value and pay frequency unchanged.
        /// </summary>
        public static dstPortalJob.tblPortalJobRow TransferValuesFromRowToJob(dstPortalJob.tblPortalJobRow drPortalJob, Job objJob)
        {
            drPortalJob.dtmCreated = objJob.dtmCreated;
            drPortalJob.lngenmJobStage = objJob.lngenmJobStage;
            drPortalJob.lngenmJobStatus = objJob.lngenmJobStatus;
            drPortalJob.lngPercentageCompletion = objJob.lngPercentageCompletion;
            drPortalJob.strData = objJob.strData;
            drPortalJob.strJobId = objJob.strJobId;
            return drPortalJob;
        }
    }
}
