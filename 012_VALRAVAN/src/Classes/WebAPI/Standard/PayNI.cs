/*
 * Holds the NI figures and codes for one pay as plain settable properties. Seven amounts each have
 * a BF-prefixed counterpart (earnings, EE, EE refund, ER, ER refund, Grs, total). Two strings hold
 * the NI code and the refund NI code, and the band breakdown is carried as an XML string. Nothing
 * here computes or cross-checks any value.
 */
using System;

namespace VALRAVAN.Classes.WebAPI.Standard
{
	public class PayNI
	{
		private decimal _decBFNIEarnings;
        public decimal decBFNIEarnings
        {
            get { return _decBFNIEarnings; }
            set { _decBFNIEarnings = value; }
        }
		private decimal _decBFNIEE;
        public decimal decBFNIEE
        {
            get { return _decBFNIEE; }
            set { _decBFNIEE = value; }
        }
		private decimal _decBFNIEeRefund;
        public decimal decBFNIEeRefund
        {
            get { return _decBFNIEeRefund; }
            set { _decBFNIEeRefund = value; }
        }
		private decimal _decBFNIER;
        public decimal decBFNIER
        {
            get { return _decBFNIER; }
            set { _decBFNIER = value; }
        }
		private decimal _decBFNIErRefund;
        public decimal decBFNIErRefund
        {
            get { return _decBFNIErRefund; }
            set { _decBFNIErRefund = value; }
        }
		private decimal _decBFNIGrs;
        public decimal decBFNIGrs
        {
            get { return _decBFNIGrs; }
            set { _decBFNIGrs = value; }
        }
		/// <summary>
		/// Both totals are stored values, not derived: the class never sums earnings, EE or ER into
		/// them, so changing a component leaves the total as it was.
		/// </summary>
		private decimal _decBFNITotal;
        public decimal decBFNITotal
        {
            get { return _decBFNITotal; }
            set { _decBFNITotal = value; }
        }
		private decimal _decNIEarnings;
        public decimal decNIEarnings
        {
            get { return _decNIEarnings; }
            set { _decNIEarnings = value; }
        }
		private decimal _decNIEE;
        public decimal decNIEE
        {
            get { return _decNIEE; }
            set { _decNIEE = value; }
        }
		private decimal _decNIEeRefund;
        public decimal decNIEeRefund
        {
            get { return _decNIEeRefund; }
            set { _decNIEeRefund = value; }
        }
		private decimal _decNIER;
        public decimal decNIER
        {
            get { return _decNIER; }
            set { _decNIER = value; }
        }
		private decimal _decNIErRefund;
        public decimal decNIErRefund
        {
            get { return _decNIErRefund; }
            set { _decNIErRefund = value; }
        }
		private decimal _decNIGrs;
        public decimal decNIGrs
        {
            get { return _decNIGrs; }
            set { _decNIGrs = value; }
        }
		private decimal _decNITotal;
        public decimal decNITotal
        {
            get { return _decNITotal; }
            set { _decNITotal = value; }
        }
		/// <summary>
		/// Row state and sync state are plain Int32 values rather than enums, so any integer is
		/// accepted; an unset value reads as 0.
		/// </summary>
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
		/// Two parent pay keys are kept, lngFKPay as Int32 and lngWFKPay as Int64; they are set
		/// independently and neither is derived from the other.
		/// </summary>
		private Int32 _lngFKPay;
        public Int32 lngFKPay
        {
            get { return _lngFKPay; }
            set { _lngFKPay = value; }
        }
		private Int64 _lngWFKPay;
        public Int64 lngWFKPay
        {
            get { return _lngWFKPay; }
            set { _lngWFKPay = value; }
        }
		/// <summary>
		/// This record's own key is Int64, matching the width of lngWFKPay rather than lngFKPay.
		/// </summary>
		private Int64 _lngWPKPayNI;
        public Int64 lngWPKPayNI
        {
            get { return _lngWPKPayNI; }
            set { _lngWPKPayNI = value; }
        }
		private String _strNICode;
        public String strNICode
        {
            get { return _strNICode; }
            set { _strNICode = value; }
        }
		private String _strNIRefundNICode;
        public String strNIRefundNICode
        {
            get { return _strNIRefundNICode; }
            set { _strNIRefundNICode = value; }
        }
		/// <summary>
		/// Kept as text rather than a NICBands object, so nothing here checks it against the NIC
		/// root and repeated NICBands elements that NICBands serializes to; null when unset.
		/// </summary>
		private string _xmlNicBands;
        public string xmlNicBands
        {
            get { return _xmlNicBands; }
            set { _xmlNicBands = value; }
        }
    }
}
