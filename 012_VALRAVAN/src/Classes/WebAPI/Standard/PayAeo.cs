/*
 * Holds one AEO record for a pay: amounts, brought- and carried-forward loan and deficit figures,
 * a date range, an admin charge and a reason, keyed both by Int32 keys and by Int64 W-prefixed
 * keys, with integer row and sync states.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.Standard
{
    public class PayAEO
    {
        public decimal decAmount { get; set; }
        public decimal decBFLoanAmount { get; set; }
        public decimal decBFLoanDeduction { get; set; }
        public decimal decCFDeficitAmount { get; set; }
        public decimal decCFPERAmount { get; set; }
        public DateTime dtmEndDate { get; set; }
        public DateTime dtmStartDate { get; set; }
        public decimal decAdminCharge { get; set; }
        public int lngenmRowState { get; set; }
        public int lngenmRowSyncState { get; set; }
        public Int32 lngFKPay { get; set; }
        public Int32 lngPKPayAEO { get; set; }
        public Int32 lngWFKLUAEO { get; set; }
        public Int64 lngWFKPay { get; set; }
        public Int64 lngWPKPayAEO { get; set; }
        public string strReason { get; set; }
    }
}
