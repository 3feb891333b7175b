/*
 * Gathers a company's portal dependency rows that are still pending upload into a ReportDto and
 * posts a DTO to the second API's reports endpoint. The constructor wraps the given report in the
 * DTO once. BuildCompanyReportsDtoPayload stores the company key in a field before the four
 * populate methods read it, so the key must be set before they run. Each populate method asks the
 * factory for a BLL object, fills a typed view table with rows marked NoSync, and adds each row to
 * that same DTO. SubmitReportDto takes any DTO passed to it and reports the outcome only through
 * the message list.
 */
using System;
using System.Collections.Generic;
using VALRAVAN;
using VALRAVAN.Classes.WebAPI.DTOs;
using VALRAVAN.Classes.WebAPI.Standard;
using IXVENOR.Datasets.Extended;
using GalneRen.Portal.Enums;
using Newtonsoft.Json;
using CyteFen;
using CyteFen.Abstract;
using CyteFen.Factory;

namespace CyteFen.Concrete
{
    /// <summary>
    /// Report Service is used to build up a ReportDto object for sync up with Portal 2.
    /// </summary>
    public class ReportService : IReportService
    {
        private readonly IBllFactory _iBllFactory;
        /// <summary>
        /// Created once in the constructor and returned by every build call, so repeated builds
        /// pass their rows to the same instance.
        /// </summary>
        private readonly ReportDto _objReportDto;

        /// <summary>
        /// Set only by BuildCompanyReportsDtoPayload, and read by each populate method as the
        /// company filter.
        /// </summary>
        private int _lngPKCompany = 0;

        public ReportService(Report objReport, IBllFactory iBllFactory)
        {
            _objReportDto = new ReportDto(objReport);
            _iBllFactory = iBllFactory;
        }

        /// <summary>
        /// Builds a ReportDto object populated with report dependencies for sync with Portal 2
        /// </summary>
        /// <param name="lngPKCompany">Synchronisation is processed by company id PK so only records matching this PK are processed. This value can be zero.</param>
        public ReportDto BuildCompanyReportsDtoPayload(int lngPKCompany)
        {
            _lngPKCompany = lngPKCompany;
            PopulateSynchronisationDependencies();
            return _objReportDto;
        }

        public void SubmitReportDto(ReportDto objReportDto, int lngPkUser, ref List<clsBLLMessage> lsMessage)
        {
            if (objReportDto == null) throw new ArgumentNullException(nameof(objReportDto), "No report to submit");

            // Posts through WebApiClient to the API2 base URI with "reports" appended, rather than
            // through clsWebApi.
            var strUrl = clsWebApi.GetAPI2URI() + "reports";
            var objApiClient = new WebApiClient(GalneRen.WebResponse.Enums.Action.Post, strUrl);
            var strJson = objApiClient.SubmitObjectReturnJsonString(objReportDto, lngPkUser, ref lsMessage);

            // A null result comes from every failure path in WebApiClient, which has already added
            // its own credential, authentication or upload messages, so this message follows
            // those.
            if (strJson == null)
            {
                lsMessage.Add(new clsBLLMessage("Error", "", "No results found", clsEnum.enmMessageType.Error));
                return;
            }

            // The response body is parsed as a single JSON string value, which then becomes the
            // text of the success message.
            var strNextUri = JsonConvert.DeserializeObject<string>(strJson);
            lsMessage.Add(new clsBLLMessage("Job complete", "", strNextUri, clsEnum.enmMessageType.Success));
        }


        private void PopulateSynchronisationDependencies()
        {
            // Runs only after _lngPKCompany is set; each of the four steps reads that field and
            // appends to the DTO, in this order.
            PopulateDepartmentDependencies();
            PopulateDivisionDependencies();
            PopulateLocationDependencies();
            PopulatePayrollGroupDependencies();
        }

        private void PopulateDepartmentDependencies()
        {
            var objPortalDependency = _iBllFactory.CreatePortalDepartment();
            var dtPortalDependency = new dstxPortalDepartment.vwPortalDepartmentDataTable();
            // The table is filled through the ref parameter with this company's rows whose status
            // is NoSync; the division, location and payroll group methods follow the same pattern
            // with their own factory method and view.
            objPortalDependency.GetPortalDepartmentRowsPendingUploadByCompany(PortalRowStatus.NoSync, _lngPKCompany, ref dtPortalDependency);

            if (dtPortalDependency.Rows.Count > 0)
            {
                foreach (dstxPortalDepartment.vwPortalDepartmentRow dr in dtPortalDependency.Rows)
                    _objReportDto.AddDepartment(dr);
            }
        }

        private void PopulateDivisionDependencies()
        {
            var objPortalDependency = _iBllFactory.CreatePortalDivision();
            var dtPortalDependency = new dstxPortalDivision.vwPortalDivisionDataTable();
            objPortalDependency.GetPortalDivisionRowsPendingUploadByCompany(PortalRowStatus.NoSync, _lngPKCompany, ref dtPortalDependency);

            if (dtPortalDependency.Rows.Count > 0)
            {
                foreach (dstxPortalDivision.vwPortalDivisionRow dr in dtPortalDependency.Rows)
                    _objReportDto.AddDivision(dr);
            }
        }

        private void PopulateLocationDependencies()
        {
            var objPortalDependency = _iBllFactory.CreatePortalLocation();
            var dtPortalDependency = new dstxPortalLocation.vwPortalLocationDataTable();
            objPortalDependency.GetPortalLocationRowsPendingUploadByCompany(PortalRowStatus.NoSync, _lngPKCompany, ref dtPortalDependency);

            if (dtPortalDependency.Rows.Count > 0)
            {
                foreach (dstxPortalLocation.vwPortalLocationRow dr in dtPortalDependency.Rows)
                    _objReportDto.AddLocation(dr);
            }
        }

        private void PopulatePayrollGroupDependencies()
        {
            var objPortalDependency = _iBllFactory.CreatePortalPayrollGroup();
            var dtPortalDependency = new dstxPortalPayrollGroup.vwPortalPayrollGroupDataTable();
            objPortalDependency.GetPortalPayrollGroupRowsPendingUploadByCompany(PortalRowStatus.NoSync, _lngPKCompany, ref dtPortalDependency);

            if (dtPortalDependency.Rows.Count > 0)
            {
                foreach (dstxPortalPayrollGroup.vwPortalPayrollGroupRow dr in dtPortalDependency.Rows)
                    _objReportDto.AddPayrollGroup(dr);
            }
        }
    }
}
