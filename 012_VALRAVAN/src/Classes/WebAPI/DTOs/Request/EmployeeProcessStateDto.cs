/*
 * Reports an employee's portal process state by ID, together with a list of sync states for that
 * employee's pension fund rows.
 */
using System.Collections.Generic;
using GalneRen.Portal.Enums;

namespace VALRAVAN.Classes.WebAPI.DTOs.Request
{
    public class EmployeeProcessStateDto
    {
        public string strId { get; set; }
        public PortalProcessState enmProcessState { get; set; }
        public List<EntityRowSyncState> EmployeePensionFundProcessStates { get; set; }
    }
}
