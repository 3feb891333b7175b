/*
 * Holds one row of a pension submission export as a plain object that only stores values. Each
 * private field backs a public property with a direct get and set, so nothing is checked, trimmed
 * or converted on the way in or out. The constructor fills every string with an empty string and
 * every double with 0.00, so a new row reads as blank text and zero amounts rather than null until
 * a caller assigns other values.
 */
namespace IXVENOR.Lists.StoredProcedure
{
    /// <summary>
    /// Nothing in this class derives one value from another: dblTotalContribution is stored as
    /// given and is not computed here from dblMPEE and dblMPER, so a caller filling a row must
    /// assign every value it needs, the total included.
    /// </summary>
    public class PensionSubmissionExportToCSV
    {
        #region private vars

        private string _strCompanyName;
        private string _strClientNumber;
        private string _strStaffNo;
        private string _strSurname;
        private string _strForenames;
        private string _strTaxWM;
        private string _strPayFrequency;
        /// <summary>
        /// strQualifyingEarnings is text while dblPensionablePay is a double, so the first carries
        /// whatever string form the source supplies and cannot be used in arithmetic without
        /// parsing.
        /// </summary>
        private string _strQualifyingEarnings;
        private double _dblPensionablePay;
        private string _strSchemeRef;
        private string _strBeneficiary;
        private double _dblMPEE;
        private double _dblMPER;
        private double _dblTotalContribution;
        /// <summary>
        /// These four values are strings rather than bool, so any flag-like meaning depends on the
        /// exact text the source writes into them; an unassigned row holds empty strings here.
        /// </summary>
        private string _strUsePensionProviderAPI;
        private string _strUpdateContributionSubmissionsSent;
        private string _strApprovedForPayment;
        private string _strStatus;

        #endregion

        #region public vars

        public string strCompanyName { get { return _strCompanyName; } set { _strCompanyName = value; } }
        public string strClientNumber { get { return _strClientNumber; } set { _strClientNumber = value; } }
        public string strStaffNo { get { return _strStaffNo; } set { _strStaffNo = value; } }
        public string strSurname { get { return _strSurname; } set { _strSurname = value; } }
        public string strForenames { get { return _strForenames; } set { _strForenames = value; } }
        public string strTaxWM { get { return _strTaxWM; } set { _strTaxWM = value; } }
        public string strPayFrequency { get { return _strPayFrequency; } set { _strPayFrequency = value; } }
        public string strQualifyingEarnings { get { return _strQualifyingEarnings; } set { _strQualifyingEarnings = value; } }
        public double dblPensionablePay { get { return _dblPensionablePay; } set { _dblPensionablePay = value; } }
        public string strSchemeRef { get { return _strSchemeRef; } set { _strSchemeRef = value; } }
        public string strBeneficiary { get { return _strBeneficiary; } set { _strBeneficiary = value; } }
        public double dblMPEE { get { return _dblMPEE; } set { _dblMPEE = value; } }
        public double dblMPER { get { return _dblMPER; } set { _dblMPER = value; } }
        public double dblTotalContribution { get { return _dblTotalContribution; } set { _dblTotalContribution = value; } }
        public string strUsePensionProviderAPI { get { return _strUsePensionProviderAPI; } set { _strUsePensionProviderAPI = value; } }
        public string strUpdateContributionSubmissionsSent { get { return _strUpdateContributionSubmissionsSent; } set { _strUpdateContributionSubmissionsSent = value; } }
        public string strApprovedForPayment { get { return _strApprovedForPayment; } set { _strApprovedForPayment = value; } }
        public string strStatus { get { return _strStatus; } set { _strStatus = value; } }

        #endregion


        public PensionSubmissionExportToCSV()
        {
            _strCompanyName = "";
            _strClientNumber = "";
            _strStaffNo = "";
            _strSurname = "";
            _strForenames = "";
            _strTaxWM = "";
            _strPayFrequency = "";
            _strQualifyingEarnings = "";
            _dblPensionablePay = 0.00;
            _strSchemeRef = "";
            _strBeneficiary = "";
            _dblMPEE = 0.00;
            _dblMPER = 0.00;
            _dblTotalContribution = 0.00;
            _strUsePensionProviderAPI = "";
            _strUpdateContributionSubmissionsSent = "";
            _strApprovedForPayment = "";
            _strStatus = "";
        }



    }
}
