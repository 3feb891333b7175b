/*
 * Uploads a batch of reports to the portal's Documents endpoint and turns each failure into a BLL
 * message. It also turns employee data-table rows into lists of keys or leaver records.
 * CreatePortalReport checks every file extension first, then sends the whole list to clsWebApi in
 * one POST. It then reads the saved flag and the response JSON that this call fills in by
 * reference. The two data-table helpers are independent of the upload, and each rejects a null
 * table with ArgumentNullException.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using VALRAVAN;
using clsEnum = VALRAVAN.clsEnum;
using VALRAVAN.Classes.WebAPI.Complex;
using VALRAVAN.Classes.WebAPI.Standard;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using CyteFen;

namespace CyteFen.Concrete
{
    public class PortalService
    {
        public bool CreatePortalReport(List<Report> lsReport, int intFKUser, ref List<clsBLLMessage> rlsMessage)
        {
            // Starts true, so a null list returns success and adds no message; each failure branch
            // sets it to false.
            var blnResult = true;
            var strResponse = "";
            var strURI = "";
            var strSaved = "";
            var objClsDAL = new clsPortalPay();
            try { 
                strURI = clsWebApi.GetAPIURI() + "Documents";

                if (lsReport != null)
                { 

                    // Every report's extension is checked before the whole list is sent.
                    // An empty list throws at the first index.
                    if (GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(Path.GetExtension(lsReport[0].strFileName))
                        && lsReport.TrueForAll(r => GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(Path.GetExtension(r.strFileName))))
                    {
                        // A true return is not taken as proof of saving: strSaved, filled by this
                        // call along with strResponse, is checked below.
                        if (clsWebApi.SubmitObjectToPortal(lsReport, intFKUser, strURI, GalneRen.WebResponse.Enums.Action.Post, ref strResponse, ref strSaved, ref rlsMessage))
                        {
                        
                            var objResultResponse = JsonConvert.DeserializeObject<VALRAVAN.Classes.WebAPI.Responses.clsResultResponse>(strResponse);
                            // Any saved value other than the exact string SUCCESS counts as a
                            // failure, and the first result message in the response body becomes
                            // the error text.
                            if (strSaved != "SUCCESS")
                            {
                                rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", objResultResponse.lsResult[0].strMessage, clsEnum.enmMessageType.Error));
                                blnResult = false;

                            }

                            
                        }
                        else
                        {
                            rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", "There was an error uploading report.", clsEnum.enmMessageType.Error));
                            blnResult = false;
                        }
                    }
                    else
                    {
                        // Find returns the first report whose extension fails the check, so only
                        // that file name is reported even if several files are invalid.
                        rlsMessage.Add(new clsBLLMessage("Report Upload Error", "", "Invalid file extension for file " + lsReport.Find(r => !GalneRen.Generic.clsIO.IsValidFileExtensionForPortalUpload(Path.GetExtension(r.strFileName))).strFileName, clsEnum.enmMessageType.Error));
                        blnResult = false;
                    }
                }
            }
            catch (System.Net.WebException ex)
            {
                blnResult = false;
                throw ex;
                
            }
            catch (Exception ex)
            {
                blnResult = false;
                throw ex;
            }

            return blnResult;
        }

        /// <summary>
        /// Collects lngWPKEmployee from each row in table order; an empty table gives an empty
        /// list.
        /// </summary>
        private List<Int32> GetWPKListFromDataTable(dstEmployee.tblEmployeeDataTable dtEmployee)
        {
            if (dtEmployee == null)
            {
                throw new ArgumentNullException("Datatable is null.");
            }

            List<Int32> lsWPK = new List<Int32>();

            foreach (dstEmployee.tblEmployeeRow dr in dtEmployee.Rows)
            {
                lsWPK.Add(dr.lngWPKEmployee);
            }

            return lsWPK;
        }

        private List<EmployeeLeaver> GetEmployeeLeaverListFromDataTable(dstEmployee.tblEmployeeDataTable dtEmployee)
        {
            if (dtEmployee == null)
            {
                throw new ArgumentNullException("Datatable is null.");
            }

            EmployeeLeaver objEmp = new EmployeeLeaver();

            List<EmployeeLeaver> lsEmployeeLeaver = new List<EmployeeLeaver>();

            foreach (dstEmployee.tblEmployeeRow dr in dtEmployee.Rows)
            {
                // A fresh object is needed for each row: reusing the instance made before the loop
                // would leave every list entry pointing at one object holding the last row's
                // values.
                objEmp = new EmployeeLeaver();
                objEmp.lngWPKEmployee = dr.lngWPKEmployee;
                objEmp.dtmLeaveDate = dr.dtmLeaveDate;
                lsEmployeeLeaver.Add(objEmp);
            }

            return lsEmployeeLeaver;
        }
    }
}
