namespace DORVAVO.Datasets.Multitables.dstxPortalPayTableAdapters {

    /// <summary>
    /// The adapter of tblPortalPayNITableAdapter and its full Update overload, which sets the
    /// update command's parameters in the order of its arguments and runs it.
    /// </summary>
    public partial class tblPortalPayNITableAdapter {

        private global::System.Data.SqlClient.SqlDataAdapter _adapter;

        protected internal global::System.Data.SqlClient.SqlDataAdapter Adapter {
            get {
                if ((this._adapter == null)) {
                    this._adapter = new global::System.Data.SqlClient.SqlDataAdapter();
                }
                return this._adapter;
            }
        }

        public virtual int Update(
            System.Nullable<int> lngWFKPay,
            System.Nullable<int> lngFKPay,
            System.Nullable<int> lngFKLUNICode,
            System.Nullable<double> dblNIErRefund,
            System.Nullable<double> dblBFNIEarnings,
            System.Nullable<double> dblBFNIGrs,
            System.Nullable<double> dblBFUP2LELEarn,
            System.Nullable<double> dblBFLEL2ETEarn,
            System.Nullable<double> dblBFLEL2EeTEarn,
            System.Nullable<double> dblBFEeT2ErTEarn,
            System.Nullable<double> dblBFErT2UELEarn,
            System.Nullable<double> dblBFET2UELEarn,
            System.Nullable<double> dblBFAboveUELEarn,
            System.Nullable<double> dblBFNIEE,
            System.Nullable<double> dblBFNIER,
            System.Nullable<double> dblBFNITotal,
            System.Nullable<double> dblBFNIEeRebate,
            System.Nullable<double> dblBFNIErRebate,
            System.Nullable<double> dblBFCOutEarn,
            System.Nullable<double> dblBFCOutContributions,
            System.Nullable<double> dblNIEarnings,
            System.Nullable<double> dblNIGrs,
            System.Nullable<double> dblUP2LELEarn,
            System.Nullable<double> dblLEL2ETEarn,
            System.Nullable<double> dblLEL2EeTEarn,
            System.Nullable<double> dblEeT2ErTEarn,
            System.Nullable<double> dblErT2UELEarn,
            System.Nullable<double> dblET2UELEarn,
            System.Nullable<double> dblAboveUELEarn,
            System.Nullable<double> dblNIEE,
            System.Nullable<double> dblNIER,
            System.Nullable<double> dblNITotal,
            System.Nullable<double> dblNIEeRebate,
            System.Nullable<double> dblNIErRebate,
            System.Nullable<double> dblNIHolAmt,
            System.Nullable<double> dblCOutEarn,
            System.Nullable<double> dblCOutContributions,
            System.Nullable<double> dblNIEeRefund,
            string strNIRefundNICode,
            System.Nullable<double> dblBFNIEeRefund,
            System.Nullable<double> dblBFNIErRefund,
            System.Nullable<double> dblBFET2UAP,
            System.Nullable<double> dblBFUAP2UEL,
            System.Nullable<double> dblET2UAP,
            System.Nullable<double> dblUAP2UEL,
            System.Nullable<double> dblLELToSecTEarn,
            System.Nullable<double> dblSecTToPriTEarn,
            System.Nullable<double> dblPriTToUAPEarn,
            System.Nullable<double> dblBFLELToSecTEarn,
            System.Nullable<double> dblBFSecTToPriTEarn,
            System.Nullable<double> dblBFPriTToUAPEarn,
            System.Nullable<double> dblLELToPriTEarn,
            System.Nullable<double> dblPriTToSecTEarn,
            System.Nullable<double> dblSecTToUAPEarn,
            System.Nullable<double> dblBFLELToPriTEarn,
            System.Nullable<double> dblBFPritToSecTEarn,
            System.Nullable<double> dblBFSecTToUAPEarn,
            long Original_lngWPKPayNI,
            System.Nullable<int> Original_lngWFKPay,
            System.Nullable<int> Original_lngFKPay,
            System.Nullable<int> Original_lngFKLUNICode,
            System.Nullable<double> Original_dblNIErRefund,
            System.Nullable<double> Original_dblBFNIEarnings,
            System.Nullable<double> Original_dblBFNIGrs,
            System.Nullable<double> Original_dblBFUP2LELEarn,
            System.Nullable<double> Original_dblBFLEL2ETEarn,
            System.Nullable<double> Original_dblBFLEL2EeTEarn,
            System.Nullable<double> Original_dblBFEeT2ErTEarn,
            System.Nullable<double> Original_dblBFErT2UELEarn,
            System.Nullable<double> Original_dblBFET2UELEarn,
            System.Nullable<double> Original_dblBFAboveUELEarn,
            System.Nullable<double> Original_dblBFNIEE,
            System.Nullable<double> Original_dblBFNIER,
            System.Nullable<double> Original_dblBFNITotal,
            System.Nullable<double> Original_dblBFNIEeRebate,
            System.Nullable<double> Original_dblBFNIErRebate,
            System.Nullable<double> Original_dblBFCOutEarn,
            System.Nullable<double> Original_dblBFCOutContributions,
            System.Nullable<double> Original_dblNIEarnings,
            System.Nullable<double> Original_dblNIGrs,
            System.Nullable<double> Original_dblUP2LELEarn,
            System.Nullable<double> Original_dblLEL2ETEarn,
            System.Nullable<double> Original_dblLEL2EeTEarn,
            System.Nullable<double> Original_dblEeT2ErTEarn,
            System.Nullable<double> Original_dblErT2UELEarn,
            System.Nullable<double> Original_dblET2UELEarn,
            System.Nullable<double> Original_dblAboveUELEarn,
            System.Nullable<double> Original_dblNIEE,
            System.Nullable<double> Original_dblNIER,
            System.Nullable<double> Original_dblNITotal,
            System.Nullable<double> Original_dblNIEeRebate,
            System.Nullable<double> Original_dblNIErRebate,
            System.Nullable<double> Original_dblNIHolAmt,
            System.Nullable<double> Original_dblCOutEarn,
            System.Nullable<double> Original_dblCOutContributions,
            System.Nullable<double> Original_dblNIEeRefund,
            string Original_strNIRefundNICode,
            System.Nullable<double> Original_dblBFNIEeRefund,
            System.Nullable<double> Original_dblBFNIErRefund,
            System.Nullable<double> Original_dblBFET2UAP,
            System.Nullable<double> Original_dblBFUAP2UEL,
            System.Nullable<double> Original_dblET2UAP,
            System.Nullable<double> Original_dblUAP2UEL,
            System.Nullable<double> Original_dblLELToSecTEarn,
            System.Nullable<double> Original_dblSecTToPriTEarn,
            System.Nullable<double> Original_dblPriTToUAPEarn,
            System.Nullable<double> Original_dblBFLELToSecTEarn,
            System.Nullable<double> Original_dblBFSecTToPriTEarn,
            System.Nullable<double> Original_dblBFPriTToUAPEarn,
            System.Nullable<double> Original_dblLELToPriTEarn,
            System.Nullable<double> Original_dblPriTToSecTEarn,
            System.Nullable<double> Original_dblSecTToUAPEarn,
            System.Nullable<double> Original_dblBFLELToPriTEarn,
            System.Nullable<double> Original_dblBFPritToSecTEarn,
            System.Nullable<double> Original_dblBFSecTToUAPEarn,
            long lngWPKPayNI) {
            object[] values = new object[] { lngWFKPay, lngFKPay, lngFKLUNICode, dblNIErRefund, dblBFNIEarnings, dblBFNIGrs, dblBFUP2LELEarn, dblBFLEL2ETEarn, dblBFLEL2EeTEarn, dblBFEeT2ErTEarn, dblBFErT2UELEarn, dblBFET2UELEarn, dblBFAboveUELEarn, dblBFNIEE, dblBFNIER, dblBFNITotal, dblBFNIEeRebate, dblBFNIErRebate, dblBFCOutEarn, dblBFCOutContributions, dblNIEarnings, dblNIGrs, dblUP2LELEarn, dblLEL2ETEarn, dblLEL2EeTEarn, dblEeT2ErTEarn, dblErT2UELEarn, dblET2UELEarn, dblAboveUELEarn, dblNIEE, dblNIER, dblNITotal, dblNIEeRebate, dblNIErRebate, dblNIHolAmt, dblCOutEarn, dblCOutContributions, dblNIEeRefund, strNIRefundNICode, dblBFNIEeRefund, dblBFNIErRefund, dblBFET2UAP, dblBFUAP2UEL, dblET2UAP, dblUAP2UEL, dblLELToSecTEarn, dblSecTToPriTEarn, dblPriTToUAPEarn, dblBFLELToSecTEarn, dblBFSecTToPriTEarn, dblBFPriTToUAPEarn, dblLELToPriTEarn, dblPriTToSecTEarn, dblSecTToUAPEarn, dblBFLELToPriTEarn, dblBFPritToSecTEarn, dblBFSecTToUAPEarn, Original_lngWPKPayNI, Original_lngWFKPay, Original_lngFKPay, Original_lngFKLUNICode, Original_dblNIErRefund, Original_dblBFNIEarnings, Original_dblBFNIGrs, Original_dblBFUP2LELEarn, Original_dblBFLEL2ETEarn, Original_dblBFLEL2EeTEarn, Original_dblBFEeT2ErTEarn, Original_dblBFErT2UELEarn, Original_dblBFET2UELEarn, Original_dblBFAboveUELEarn, Original_dblBFNIEE, Original_dblBFNIER, Original_dblBFNITotal, Original_dblBFNIEeRebate, Original_dblBFNIErRebate, Original_dblBFCOutEarn, Original_dblBFCOutContributions, Original_dblNIEarnings, Original_dblNIGrs, Original_dblUP2LELEarn, Original_dblLEL2ETEarn, Original_dblLEL2EeTEarn, Original_dblEeT2ErTEarn, Original_dblErT2UELEarn, Original_dblET2UELEarn, Original_dblAboveUELEarn, Original_dblNIEE, Original_dblNIER, Original_dblNITotal, Original_dblNIEeRebate, Original_dblNIErRebate, Original_dblNIHolAmt, Original_dblCOutEarn, Original_dblCOutContributions, Original_dblNIEeRefund, Original_strNIRefundNICode, Original_dblBFNIEeRefund, Original_dblBFNIErRefund, Original_dblBFET2UAP, Original_dblBFUAP2UEL, Original_dblET2UAP, Original_dblUAP2UEL, Original_dblLELToSecTEarn, Original_dblSecTToPriTEarn, Original_dblPriTToUAPEarn, Original_dblBFLELToSecTEarn, Original_dblBFSecTToPriTEarn, Original_dblBFPriTToUAPEarn, Original_dblLELToPriTEarn, Original_dblPriTToSecTEarn, Original_dblSecTToUAPEarn, Original_dblBFLELToPriTEarn, Original_dblBFPritToSecTEarn, Original_dblBFSecTToUAPEarn, lngWPKPayNI };
            for (int i = 0; (i < values.Length); i = (i + 1)) {
                this.Adapter.UpdateCommand.Parameters[i].Value = (values[i] ?? global::System.DBNull.Value);
            }
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.UpdateCommand.Connection.State;
            if (((this.Adapter.UpdateCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.UpdateCommand.Connection.Open();
            }
            try {
                return this.Adapter.UpdateCommand.ExecuteNonQuery();
            }
            finally {
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.UpdateCommand.Connection.Close();
                }
            }
        }
    }
}
