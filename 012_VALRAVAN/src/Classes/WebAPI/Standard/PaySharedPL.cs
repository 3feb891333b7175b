/*
 * Holds one period's shared PL values for a pay as plain settable properties. These cover whether
 * it is due and why not, this period's amount and date range, split days taken this period with
 * their BF figure, a week number, row states and keys. No member checks or derives another.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.Standard
{
	public class PaySharedPL
	{
		/// <summary>
		/// The flag and strSharedPLNotDueReason are independent: setting one neither sets nor
		/// clears the other, and the reason is null until assigned.
		/// </summary>
		private Boolean _blnSharedPLNotDue;
        public Boolean blnSharedPLNotDue
        {
            get { return _blnSharedPLNotDue; }
            set { _blnSharedPLNotDue = value; }
        }
		/// <summary>
		/// Split days are decimal, so fractional days such as 0.5 can be stored.
		/// </summary>
		private decimal _decBFSplitDaysTaken;
        public decimal decBFSplitDaysTaken
        {
            get { return _decBFSplitDaysTaken; }
            set { _decBFSplitDaysTaken = value; }
        }
		private decimal _decSharedPLThisPeriodAmount;
        public decimal decSharedPLThisPeriodAmount
        {
            get { return _decSharedPLThisPeriodAmount; }
            set { _decSharedPLThisPeriodAmount = value; }
        }
		private decimal _decSplitDaysTakenThisPeriod;
        public decimal decSplitDaysTakenThisPeriod
        {
            get { return _decSplitDaysTakenThisPeriod; }
            set { _decSplitDaysTakenThisPeriod = value; }
        }
		/// <summary>
		/// Both dates are non-nullable DateTime, so an unset date reads as DateTime.MinValue, and
		/// nothing keeps the start on or before the end.
		/// </summary>
		private DateTime _dtmSharedPLThisPeriodEndDate;
        public DateTime dtmSharedPLThisPeriodEndDate
        {
            get { return _dtmSharedPLThisPeriodEndDate; }
            set { _dtmSharedPLThisPeriodEndDate = value; }
        }
		private DateTime _dtmSharedPLThisPeriodStartDate;
        public DateTime dtmSharedPLThisPeriodStartDate
        {
            get { return _dtmSharedPLThisPeriodStartDate; }
            set { _dtmSharedPLThisPeriodStartDate = value; }
        }
		private Int32 _lngenmRowState;
        public Int32 lngenmRowState
        {
            get { return _lngenmRowState; }
            set { _lngenmRowState = value; }
        }
		private Int32 _lngenmRowSyncState;
        public Int32 lngenmRowSyncState
        {
            get { return _lngenmRowSyncState; }
            set { _lngenmRowSyncState = value; }
        }
		/// <summary>
		/// As in PayNI, the parent pay has both an Int32 lngFKPay and an Int64 lngWFKPay, set
		/// independently.
		/// </summary>
		private Int32 _lngFKPay;
        public Int32 lngFKPay
        {
            get { return _lngFKPay; }
            set { _lngFKPay = value; }
        }
		private Int32 _lngWeekNo;
        public Int32 lngWeekNo
        {
            get { return _lngWeekNo; }
            set { _lngWeekNo = value; }
        }
		private Int64 _lngWFKPay;
        public Int64 lngWFKPay
        {
            get { return _lngWFKPay; }
            set { _lngWFKPay = value; }
        }
		private Int64 _lngWPKPaySharedPL;
        public Int64 lngWPKPaySharedPL
        {
            get { return _lngWPKPaySharedPL; }
            set { _lngWPKPaySharedPL = value; }
        }
		private String _strSharedPLNotDueReason;
        public String strSharedPLNotDueReason
        {
            get { return _strSharedPLNotDueReason; }
            set { _strSharedPLNotDueReason = value; }
        }
		
    }
}
