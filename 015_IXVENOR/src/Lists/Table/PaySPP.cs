/*
 * Holds one SPP entry tied to a pay row: its key, the pay key, start and end dates, a double
 * amount, a not-due flag with a reason text, and a string ID. Properties copy values straight
 * through to private fields. The amount, dates and reason are not checked against each other.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PaySPP
    {
        private int mlngPKPaySPP;
        private int mlngFKPay;
        private DateTime mdtmSPPStartDate;
        private DateTime mdtmSPPEndDate;
        private double mdblSPPAmount;
        /// <summary>
        /// Nothing here clears strSPPNotDueReason when this flag is false or requires a reason when
        /// it is true; callers keep the two in step.
        /// </summary>
        private Boolean mblnSPPNotDue;
        private string mstrSPPNotDueReason;
        private string mstrID;

        public int lngPKPaySPP
        {
            get { return mlngPKPaySPP; }
            set { mlngPKPaySPP = value; }
        }

        public int lngFKPay
        {
            get { return mlngFKPay; }
            set { mlngFKPay = value; }
        }

        public DateTime dtmSPPStartDate
        {
            get { return mdtmSPPStartDate; }
            set { mdtmSPPStartDate = value; }
        }

        public DateTime dtmSPPEndDate
        {
            get { return mdtmSPPEndDate; }
            set { mdtmSPPEndDate = value; }
        }

        public double dblSPPAmount
        {
            get { return mdblSPPAmount; }
            set { mdblSPPAmount = value; }
        }

        public Boolean blnSPPNotDue
        {
            get { return mblnSPPNotDue; }
            set { mblnSPPNotDue = value; }
        }

        public string strSPPNotDueReason
        {
            get { return mstrSPPNotDueReason; }
            set { mstrSPPNotDueReason = value; }
        }

        public string strID
        {
            get { return mstrID; }
            set { mstrID = value; }
        }

        public PaySPP()
        {
            lngPKPaySPP = 0;
            lngFKPay = 0;
            // Both dates begin at the clsDefaultColumnValues setting, and the two strings begin
            // empty, not null.
            dtmSPPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmSPPEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblSPPAmount = 0;
            blnSPPNotDue = false;
            strSPPNotDueReason = "";
            strID = "";
        }
    }
}
