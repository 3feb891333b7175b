#pragma warning disable 1591

namespace IXVENOR.Datasets.Standard.dstPensionFundTableAdapters {
    public partial class tblPensionFundTableAdapter : global::System.ComponentModel.Component {
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Update, true)]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        public virtual int Update(int lngFKCompany, int lngFKGeneralLedger, string strPensionFundName, string strSchemeRef, string strSCONCOMP, string strSCONCOMPSuffix, System.Nullable<int> lngSCONCOMPSchemeType, string strSCONCOSR, string strSCONCOSRSuffix, System.Nullable<int> lngSCONCOSRSchemeType, bool blnIRAPP, System.Nullable<int> lngECONSCONSelection, bool blnGrossLessBasicRateTax, bool blnHoliday, System.Nullable<global::System.DateTime> dtmLockedDate, string strLockedBy, System.Nullable<global::System.DateTime> dtmCreationDate, System.Nullable<global::System.DateTime> dtmModificationDate, bool blnEeGrossLessBasicRateTax, bool blnErGrossLessBasicRateTax, bool blnEeCalcBetweenLELandUAP, bool blnErCalcBetweenLELandUAP, bool blnEeCalcBetweenLELandUEL, bool blnErCalcBetweenLELandUEL, bool blnErPaysEeNIRebate, System.Nullable<double> dblEePercentage, System.Nullable<double> dblErPercentage, bool blnEeAboveUEL, bool blnErAboveUEL, bool blnQualifyingScheme, double dblMaximumContribution, bool blnNetPayArrangement, bool blnMaxContribution, bool blnEmployeeCalcBetweenAELowerAndUpper, bool blnErCalcBetweenAELowerAndUpper, System.Nullable<double> dblMinEEContribution, System.Nullable<double> dblMinTotalContribution, int lngFKBeneficiary, bool blnDefaultAEPension, int lngAEPensionType, bool blnSelfCertified, bool blnSalaryExchange, double dblErNICReinvestment, string strNOWPayCode, string strNOWERCode, string strNOWSchemeCode, bool blnPapdisFormat, int lngFKAEGroup, int lngFKPaymentSource, bool blnUseQEDefinitionForPensionablePay, System.Nullable<int> lngWPKPensionFund, int lngenmPortalRowStatus, System.DateTime dtmSchemeSetupSubmissionSent, int lngAcknowledgementId, bool blnPensionSyncScopeSubmitted, bool blnUsePensionProviderAPI, int lngFKSchemeSetupSubmissionID, int lngenmPensionSchemeStatus, int lngenmEmployeeReferenceTypeForComms, string strPensionSchemeRegistryNumber, int lngFKPensionFundPreviousYear, bool blnReinvestAllEmployeeSavings, string strID, int Original_lngPKPensionFund, int Original_lngFKCompany, int Original_lngFKGeneralLedger, string Original_strPensionFundName, string Original_strSchemeRef, string Original_strSCONCOMP, string Original_strSCONCOMPSuffix, System.Nullable<int> Original_lngSCONCOMPSchemeType, string Original_strSCONCOSR, string Original_strSCONCOSRSuffix, System.Nullable<int> Original_lngSCONCOSRSchemeType, bool Original_blnIRAPP, System.Nullable<int> Original_lngECONSCONSelection, bool Original_blnGrossLessBasicRateTax, bool Original_blnHoliday, System.Nullable<global::System.DateTime> Original_dtmLockedDate, string Original_strLockedBy, System.Nullable<global::System.DateTime> Original_dtmCreationDate, System.Nullable<global::System.DateTime> Original_dtmModificationDate, bool Original_blnEeGrossLessBasicRateTax, bool Original_blnErGrossLessBasicRateTax, bool Original_blnEeCalcBetweenLELandUAP, bool Original_blnErCalcBetweenLELandUAP, bool Original_blnEeCalcBetweenLELandUEL, bool Original_blnErCalcBetweenLELandUEL, bool Original_blnErPaysEeNIRebate, System.Nullable<double> Original_dblEePercentage, System.Nullable<double> Original_dblErPercentage, bool Original_blnEeAboveUEL, bool Original_blnErAboveUEL, bool Original_blnQualifyingScheme, double Original_dblMaximumContribution, bool Original_blnNetPayArrangement, bool Original_blnMaxContribution, bool Original_blnEmployeeCalcBetweenAELowerAndUpper, bool Original_blnErCalcBetweenAELowerAndUpper, System.Nullable<double> Original_dblMinEEContribution, System.Nullable<double> Original_dblMinTotalContribution, int Original_lngFKBeneficiary, bool Original_blnDefaultAEPension, int Original_lngAEPensionType, bool Original_blnSelfCertified, bool Original_blnSalaryExchange, double Original_dblErNICReinvestment, string Original_strNOWPayCode, string Original_strNOWERCode, string Original_strNOWSchemeCode, bool Original_blnPapdisFormat, int Original_lngFKAEGroup, int Original_lngFKPaymentSource, bool Original_blnUseQEDefinitionForPensionablePay, System.Nullable<int> Original_lngWPKPensionFund, int Original_lngenmPortalRowStatus, System.DateTime Original_dtmSchemeSetupSubmissionSent, int Original_lngAcknowledgementId, bool Original_blnPensionSyncScopeSubmitted, bool Original_blnUsePensionProviderAPI, int Original_lngFKSchemeSetupSubmissionID, int Original_lngenmPensionSchemeStatus, int Original_lngenmEmployeeReferenceTypeForComms, string Original_strPensionSchemeRegistryNumber, int Original_lngFKPensionFundPreviousYear, bool Original_blnReinvestAllEmployeeSavings, string Original_strID, int lngPKPensionFund) {
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[0].Value = ((int)(lngFKCompany));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[1].Value = ((int)(lngFKGeneralLedger));
            if ((strPensionFundName == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[2].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[2].Value = ((string)(strPensionFundName));
            }
            if ((strSchemeRef == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[3].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[3].Value = ((string)(strSchemeRef));
            }
            if ((strSCONCOMP == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[4].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[4].Value = ((string)(strSCONCOMP));
            }
            if ((strSCONCOMPSuffix == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[5].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[5].Value = ((string)(strSCONCOMPSuffix));
            }
            if ((lngSCONCOMPSchemeType.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[6].Value = ((int)(lngSCONCOMPSchemeType.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[6].Value = global::System.DBNull.Value;
            }
            if ((strSCONCOSR == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[7].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[7].Value = ((string)(strSCONCOSR));
            }
            if ((strSCONCOSRSuffix == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[8].Value = ((string)(strSCONCOSRSuffix));
            }
            if ((lngSCONCOSRSchemeType.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[9].Value = ((int)(lngSCONCOSRSchemeType.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[9].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[10].Value = ((bool)(blnIRAPP));
            if ((lngECONSCONSelection.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[11].Value = ((int)(lngECONSCONSelection.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[11].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[12].Value = ((bool)(blnGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[13].Value = ((bool)(blnHoliday));
            if ((dtmLockedDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[14].Value = ((System.DateTime)(dtmLockedDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[14].Value = global::System.DBNull.Value;
            }
            if ((strLockedBy == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[15].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[15].Value = ((string)(strLockedBy));
            }
            if ((dtmCreationDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[16].Value = ((System.DateTime)(dtmCreationDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[16].Value = global::System.DBNull.Value;
            }
            if ((dtmModificationDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[17].Value = ((System.DateTime)(dtmModificationDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[17].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[18].Value = ((bool)(blnEeGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[19].Value = ((bool)(blnErGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[20].Value = ((bool)(blnEeCalcBetweenLELandUAP));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[21].Value = ((bool)(blnErCalcBetweenLELandUAP));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[22].Value = ((bool)(blnEeCalcBetweenLELandUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[23].Value = ((bool)(blnErCalcBetweenLELandUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[24].Value = ((bool)(blnErPaysEeNIRebate));
            if ((dblEePercentage.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[25].Value = ((double)(dblEePercentage.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[25].Value = global::System.DBNull.Value;
            }
            if ((dblErPercentage.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[26].Value = ((double)(dblErPercentage.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[26].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[27].Value = ((bool)(blnEeAboveUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[28].Value = ((bool)(blnErAboveUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[29].Value = ((bool)(blnQualifyingScheme));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[30].Value = ((double)(dblMaximumContribution));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[31].Value = ((bool)(blnNetPayArrangement));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[32].Value = ((bool)(blnMaxContribution));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[33].Value = ((bool)(blnEmployeeCalcBetweenAELowerAndUpper));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[34].Value = ((bool)(blnErCalcBetweenAELowerAndUpper));
            if ((dblMinEEContribution.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[35].Value = ((double)(dblMinEEContribution.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[35].Value = global::System.DBNull.Value;
            }
            if ((dblMinTotalContribution.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[36].Value = ((double)(dblMinTotalContribution.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[36].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[37].Value = ((int)(lngFKBeneficiary));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[38].Value = ((bool)(blnDefaultAEPension));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[39].Value = ((int)(lngAEPensionType));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[40].Value = ((bool)(blnSelfCertified));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[41].Value = ((bool)(blnSalaryExchange));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[42].Value = ((double)(dblErNICReinvestment));
            if ((strNOWPayCode == null)) {
                throw new global::System.ArgumentNullException("strNOWPayCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[43].Value = ((string)(strNOWPayCode));
            }
            if ((strNOWERCode == null)) {
                throw new global::System.ArgumentNullException("strNOWERCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[44].Value = ((string)(strNOWERCode));
            }
            if ((strNOWSchemeCode == null)) {
                throw new global::System.ArgumentNullException("strNOWSchemeCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[45].Value = ((string)(strNOWSchemeCode));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[46].Value = ((bool)(blnPapdisFormat));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[47].Value = ((int)(lngFKAEGroup));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[48].Value = ((int)(lngFKPaymentSource));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[49].Value = ((bool)(blnUseQEDefinitionForPensionablePay));
            if ((lngWPKPensionFund.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[50].Value = ((int)(lngWPKPensionFund.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[50].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[51].Value = ((int)(lngenmPortalRowStatus));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[52].Value = ((System.DateTime)(dtmSchemeSetupSubmissionSent));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[53].Value = ((int)(lngAcknowledgementId));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[54].Value = ((bool)(blnPensionSyncScopeSubmitted));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[55].Value = ((bool)(blnUsePensionProviderAPI));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[56].Value = ((int)(lngFKSchemeSetupSubmissionID));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[57].Value = ((int)(lngenmPensionSchemeStatus));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[58].Value = ((int)(lngenmEmployeeReferenceTypeForComms));
            if ((strPensionSchemeRegistryNumber == null)) {
                throw new global::System.ArgumentNullException("strPensionSchemeRegistryNumber");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[59].Value = ((string)(strPensionSchemeRegistryNumber));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[60].Value = ((int)(lngFKPensionFundPreviousYear));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[61].Value = ((bool)(blnReinvestAllEmployeeSavings));
            if ((strID == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[62].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[62].Value = ((string)(strID));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[63].Value = ((int)(Original_lngPKPensionFund));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[64].Value = ((int)(Original_lngFKCompany));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[65].Value = ((int)(Original_lngFKGeneralLedger));
            if ((Original_strPensionFundName == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[66].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[67].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[66].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[67].Value = ((string)(Original_strPensionFundName));
            }
            if ((Original_strSchemeRef == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[68].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[69].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[68].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[69].Value = ((string)(Original_strSchemeRef));
            }
            if ((Original_strSCONCOMP == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[70].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[71].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[70].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[71].Value = ((string)(Original_strSCONCOMP));
            }
            if ((Original_strSCONCOMPSuffix == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[72].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[73].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[72].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[73].Value = ((string)(Original_strSCONCOMPSuffix));
            }
            if ((Original_lngSCONCOMPSchemeType.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[74].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[75].Value = ((int)(Original_lngSCONCOMPSchemeType.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[74].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[75].Value = global::System.DBNull.Value;
            }
            if ((Original_strSCONCOSR == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[76].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[77].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[76].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[77].Value = ((string)(Original_strSCONCOSR));
            }
            if ((Original_strSCONCOSRSuffix == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[78].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[79].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[78].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[79].Value = ((string)(Original_strSCONCOSRSuffix));
            }
            if ((Original_lngSCONCOSRSchemeType.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[80].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[81].Value = ((int)(Original_lngSCONCOSRSchemeType.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[80].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[81].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[82].Value = ((bool)(Original_blnIRAPP));
            if ((Original_lngECONSCONSelection.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[83].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[84].Value = ((int)(Original_lngECONSCONSelection.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[83].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[84].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[85].Value = ((bool)(Original_blnGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[86].Value = ((bool)(Original_blnHoliday));
            if ((Original_dtmLockedDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[87].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[88].Value = ((System.DateTime)(Original_dtmLockedDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[87].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[88].Value = global::System.DBNull.Value;
            }
            if ((Original_strLockedBy == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[89].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[90].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[89].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[90].Value = ((string)(Original_strLockedBy));
            }
            if ((Original_dtmCreationDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[91].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[92].Value = ((System.DateTime)(Original_dtmCreationDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[91].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[92].Value = global::System.DBNull.Value;
            }
            if ((Original_dtmModificationDate.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[93].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[94].Value = ((System.DateTime)(Original_dtmModificationDate.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[93].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[94].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[95].Value = ((bool)(Original_blnEeGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[96].Value = ((bool)(Original_blnErGrossLessBasicRateTax));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[97].Value = ((bool)(Original_blnEeCalcBetweenLELandUAP));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[98].Value = ((bool)(Original_blnErCalcBetweenLELandUAP));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[99].Value = ((bool)(Original_blnEeCalcBetweenLELandUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[100].Value = ((bool)(Original_blnErCalcBetweenLELandUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[101].Value = ((bool)(Original_blnErPaysEeNIRebate));
            if ((Original_dblEePercentage.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[102].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[103].Value = ((double)(Original_dblEePercentage.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[102].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[103].Value = global::System.DBNull.Value;
            }
            if ((Original_dblErPercentage.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[104].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[105].Value = ((double)(Original_dblErPercentage.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[104].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[105].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[106].Value = ((bool)(Original_blnEeAboveUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[107].Value = ((bool)(Original_blnErAboveUEL));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[108].Value = ((bool)(Original_blnQualifyingScheme));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[109].Value = ((double)(Original_dblMaximumContribution));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[110].Value = ((bool)(Original_blnNetPayArrangement));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[111].Value = ((bool)(Original_blnMaxContribution));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[112].Value = ((bool)(Original_blnEmployeeCalcBetweenAELowerAndUpper));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[113].Value = ((bool)(Original_blnErCalcBetweenAELowerAndUpper));
            if ((Original_dblMinEEContribution.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[114].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[115].Value = ((double)(Original_dblMinEEContribution.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[114].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[115].Value = global::System.DBNull.Value;
            }
            if ((Original_dblMinTotalContribution.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[116].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[117].Value = ((double)(Original_dblMinTotalContribution.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[116].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[117].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[118].Value = ((int)(Original_lngFKBeneficiary));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[119].Value = ((bool)(Original_blnDefaultAEPension));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[120].Value = ((int)(Original_lngAEPensionType));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[121].Value = ((bool)(Original_blnSelfCertified));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[122].Value = ((bool)(Original_blnSalaryExchange));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[123].Value = ((double)(Original_dblErNICReinvestment));
            if ((Original_strNOWPayCode == null)) {
                throw new global::System.ArgumentNullException("Original_strNOWPayCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[124].Value = ((string)(Original_strNOWPayCode));
            }
            if ((Original_strNOWERCode == null)) {
                throw new global::System.ArgumentNullException("Original_strNOWERCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[125].Value = ((string)(Original_strNOWERCode));
            }
            if ((Original_strNOWSchemeCode == null)) {
                throw new global::System.ArgumentNullException("Original_strNOWSchemeCode");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[126].Value = ((string)(Original_strNOWSchemeCode));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[127].Value = ((bool)(Original_blnPapdisFormat));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[128].Value = ((int)(Original_lngFKAEGroup));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[129].Value = ((int)(Original_lngFKPaymentSource));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[130].Value = ((bool)(Original_blnUseQEDefinitionForPensionablePay));
            if ((Original_lngWPKPensionFund.HasValue == true)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[131].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[132].Value = ((int)(Original_lngWPKPensionFund.Value));
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[131].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[132].Value = global::System.DBNull.Value;
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[133].Value = ((int)(Original_lngenmPortalRowStatus));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[134].Value = ((System.DateTime)(Original_dtmSchemeSetupSubmissionSent));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[135].Value = ((int)(Original_lngAcknowledgementId));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[136].Value = ((bool)(Original_blnPensionSyncScopeSubmitted));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[137].Value = ((bool)(Original_blnUsePensionProviderAPI));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[138].Value = ((int)(Original_lngFKSchemeSetupSubmissionID));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[139].Value = ((int)(Original_lngenmPensionSchemeStatus));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[140].Value = ((int)(Original_lngenmEmployeeReferenceTypeForComms));
            if ((Original_strPensionSchemeRegistryNumber == null)) {
                throw new global::System.ArgumentNullException("Original_strPensionSchemeRegistryNumber");
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[141].Value = ((string)(Original_strPensionSchemeRegistryNumber));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[142].Value = ((int)(Original_lngFKPensionFundPreviousYear));
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[143].Value = ((bool)(Original_blnReinvestAllEmployeeSavings));
            if ((Original_strID == null)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[144].Value = ((object)(1));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[145].Value = global::System.DBNull.Value;
            }
            else {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[144].Value = ((object)(0));
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[145].Value = ((string)(Original_strID));
            }
            ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Parameters[146].Value = ((int)(lngPKPensionFund));
            global::System.Data.ConnectionState previousConnectionState = ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Connection.State;
            if (((((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Connection.Open();
            }
            int returnValue;
            try {
                returnValue = ((int)(((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).ExecuteNonQuery()));
            }
            finally {
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    ((global::System.Data.SqlClient.SqlCommand)(this.Adapter.UpdateCommand)).Connection.Close();
                }
            }
            return returnValue;
        }
    }
}

#pragma warning restore 1591
