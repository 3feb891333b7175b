using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GalneRen.Portal.Enums;
using VALRAVAN.Classes.WebAPI.Responses;

namespace VALRAVAN
{
    /// <summary>
    /// Business-layer bridge between the portal's employee view and local employee records. It
    /// copies portal rows into local records and applies portal upload results back onto local
    /// records.
    /// </summary>
    public class clsPortalEmployee : IPortalEmployee
    {
        public bool GetPortalEmployeeRow(int vintPK, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRow(vintPK, ref rdtPortalEmployee);
        }

        /// <summary>
        /// The portal row of employee vintPK; null when there is none.
        /// </summary>
        public dstxPortalEmployee.vwPortalEmployeeRow GetPortalEmployeeRow(int vintPK)
        {
            dstxPortalEmployee.vwPortalEmployeeDataTable dtPortalEmployee = new dstxPortalEmployee.vwPortalEmployeeDataTable();

            return GetPortalEmployeeRow(vintPK, ref dtPortalEmployee) && dtPortalEmployee.Count > 0 ? dtPortalEmployee[0] : null;
        }

        public bool GetPortalEmployeeRows(ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRows(ref rdtPortalEmployee);
        }

        public bool GetPortalEmployeeRowsPendingUpload(PortalRowStatus enmPortalRowStatus, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUpload(enmPortalRowStatus, ref rdtPortalEmployee);
        }

        /// <summary>
        /// Stamps the local employee with its portal key. When the local employee is missing, the
        /// result is parked in the temp table so the key can be applied later, and false is
        /// returned.
        /// </summary>
        public bool UpdateEmployeeWPK(clsResult objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            clsEmployee objEmployee = new clsEmployee();
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();

            if (!objEmployee.GetEmployeeRow(objResult.intLocalID, ref dtEmployee) || dtEmployee.Count == 0)
            {
                new clsTempWPKUpdate().SaveToTempTableToProcessLater(objResult, "Employee", ref lsBLLMessage);
                return false;
            }
            dtEmployee[0].lngWPKEmployee = (int)objResult.intWPK;
            dtEmployee[0].lngenmPortalRowStatus = (int)PortalRowStatus.Sent;
            return objEmployee.UpdateRow(dtEmployee[0], ref lsBLLMessage);
        }

        /// <summary>
        /// The version 2 result, which carries the employee's global id: the local employee is
        /// found by it, as the company and its records are.
        /// </summary>
        public bool UpdateEmployeeWPK(VALRAVAN.Classes.WebAPI.DTOs.Response.SaveResultDto objResult, ref List<clsBLLMessage> lsBLLMessage)
        {
            clsEmployee objEmployee = new clsEmployee();
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();

            if (!objEmployee.GetEmployeeRowByGlobalId(objResult.strId, ref dtEmployee) || dtEmployee.Count == 0) return false;
            dtEmployee[0].lngWPKEmployee = (int)objResult.lngWPK;
            dtEmployee[0].lngenmPortalRowStatus = (int)PortalRowStatus.Sent;
            return objEmployee.UpdateRow(dtEmployee[0], ref lsBLLMessage);
        }

        /// <summary>
        /// Copies each column of the portal row that the local table also holds, but the local key.
        /// </summary>
        public bool TransferPortalEmployeeValuesToEmployee(ref dstxPortalEmployee.vwPortalEmployeeRow rdrEmployeePortal, ref dstEmployee.tblEmployeeRow rdrEmployee)
        {
            foreach (DataColumn dcColumn in rdrEmployeePortal.Table.Columns)
            {
                if (dcColumn.ColumnName != "lngPKEmployee" && rdrEmployee.Table.Columns.Contains(dcColumn.ColumnName))
                {
                    rdrEmployee[dcColumn.ColumnName] = rdrEmployeePortal[dcColumn];
                }
            }
            return true;
        }

        /// <summary>
        /// Creates or updates one local employee from a portal row. A positive lngPKEmployee means
        /// the employee already exists; its portal key must then match the portal row's, unless it
        /// has none yet. A new employee gets its pay history row.
        /// </summary>
        public bool SavePortalEmployee(dstxPortalEmployee.vwPortalEmployeeRow vdrPortalEmployee, ref List<clsBLLMessage> rlsBLLMessage)
        {
            clsEmployee objEmployee = new clsEmployee();
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();
            dstEmployee.tblEmployeeRow drEmployee;
            int intPKEmployee = 0;

            if (vdrPortalEmployee.lngPKEmployee > 0)
            {
                objEmployee.GetEmployeeRow(vdrPortalEmployee.lngPKEmployee, ref dtEmployee);
                drEmployee = dtEmployee[0];
                if (drEmployee.lngWPKEmployee != vdrPortalEmployee.lngWPKEmployee && drEmployee.lngWPKEmployee > 0)
                {
                    rlsBLLMessage.Add(new clsBLLMessage("Error: The Portal Employee Keys do not match. ", clsEnum.enmMessageType.Critical));
                    return false;
                }
                return TransferPortalEmployeeValuesToEmployee(ref vdrPortalEmployee, ref drEmployee)
                    && objEmployee.SaveRow(drEmployee, ref intPKEmployee, ref rlsBLLMessage);
            }

            drEmployee = dtEmployee.NewtblEmployeeRow();
            SetDefaultsForNewEmployee(ref drEmployee);
            return TransferPortalEmployeeValuesToEmployee(ref vdrPortalEmployee, ref drEmployee)
                && objEmployee.SaveRow(drEmployee, ref intPKEmployee, ref rlsBLLMessage)
                && new clsPayHistory().CreatePayHistoryRowFromEmployeeDataRow(intPKEmployee, drEmployee, ref rlsBLLMessage);
        }

        /// <summary>
        /// Makes the pay history row a new employee needs.
        /// </summary>
        public bool SavePortalEmployeeRelatedTables(int vintPKEmployee, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrnEmployee)
        {
            dstEmployee.tblEmployeeDataTable dtEmployee = new dstEmployee.tblEmployeeDataTable();

            return new clsEmployee().GetEmployeeRow(vintPKEmployee, ref dtEmployee)
                && new clsPayHistory().CreatePayHistoryRowFromEmployeeDataRow(vintPKEmployee, dtEmployee[0], ref rlsBLLMessage);
        }

        public bool SetDefaultsForNewEmployee(ref dstEmployee.tblEmployeeRow rdrEmployee)
        {
            return new clsEmployee().SetRowDefaults(ref rdrEmployee);
        }

        public bool GetPortalEmployeeRowsPendingUploadBySection(PortalRowStatus enmPortalRowStatus, int vlngFKSection, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUploadBySection(enmPortalRowStatus, vlngFKSection, ref rdtPortalEmployee);
        }

        public bool GetPortalEmployeeRowsPendingUploadByEmployee(PortalRowStatus enmPortalRowStatus, int vlngFKEmployee, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUploadByEmployee(enmPortalRowStatus, vlngFKEmployee, ref rdtPortalEmployee);
        }

        public bool GetPortalEmployeeRowsByCompany(PortalRowStatus enmPortalRowStatus, int vlngPKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUploadByCompany(enmPortalRowStatus, vlngPKCompany, ref rdtPortalEmployee);
        }

        public bool GetPortalEmployeeRowsByCompany(int vlngPKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsByCompany(vlngPKCompany, ref rdtPortalEmployee);
        }

        public bool GetPortalEmployeeRowsPendingUploadByCompany(PortalRowStatus enmPortalRowStatus, int vlngFKCompany, ref dstxPortalEmployee.vwPortalEmployeeDataTable rdtPortalEmployee)
        {
            return new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUploadByCompany(enmPortalRowStatus, vlngFKCompany, ref rdtPortalEmployee);
        }

        /// <summary>
        /// The employees of the company whose portal row status asks for an upload.
        /// </summary>
        public dstxPortalEmployee.vwPortalEmployeeDataTable GetPortalEmployeeRowsPendingUploadByCompanyWhereNotDoNothing(int vlngFKCompany)
        {
            dstxPortalEmployee.vwPortalEmployeeDataTable dtPortalEmployee = new dstxPortalEmployee.vwPortalEmployeeDataTable();

            new IXVENOR.clsDALPortalEmployee().SelectRowsPendingUploadByCompanyWhereDoNothing(vlngFKCompany, ref dtPortalEmployee);
            return dtPortalEmployee;
        }
    }
}
