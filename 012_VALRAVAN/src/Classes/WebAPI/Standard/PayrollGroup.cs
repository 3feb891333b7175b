/*
 * Holds one payroll group's name with its Int32 keys, including the company it belongs to, and
 * integer row and sync states.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.Standard
{
    public class PayrollGroup
    {
        public int lngenmRowState { get; set; }
        public int lngenmRowSyncState { get; set; }
        public Int32 lngPKPayrollGroup { get; set; }
        public Int32 lngWFKCompany { get; set; }
        public Int32 lngWPKPayrollGroup { get; set; }
        public string strPayrollGroupName { get; set; }
    }
}
