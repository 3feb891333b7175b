/*
 * Holds one record of thirty-nine mutable values: twenty-three doubles, twelve booleans and four
 * integers, each behind a property that reads and writes its own private field. No member computes
 * or checks anything; totals, paired flags and counts are all stored exactly as assigned. Any
 * relationship among them has to be kept by the code that fills the object. A new instance has
 * every double at 0, every boolean false and every integer 0.
 */
namespace IXVENOR.Lists.Table
{
	public class P35Detail
	{        
        private int m_lngPKP35Detail;
        private int m_lngFKCompany;
        /// <summary>
        /// Amounts are held as double with no rounding or sign check in the setters, so negative
        /// values and fractional amounts such as 12.345 are stored unchanged.
        /// </summary>
        private double m_dblSAPRecovered;
        private double m_dblSAPCompensation;
        private double m_dblSMPRecovered;
        private double m_dblSMPCompensation;
        private double m_dblSPPRecovered;
        private double m_dblSPPCompensation;
        private double m_dblSSPRecovered;
        private double m_dblStatutoryFunding;
        private double m_dblCISDeductions;
        private double m_dblSubContractorDeductions;
        private double m_dblTaxNIAlreadyPaid;
        private double m_dblTaxAdvance;
        private double m_dblTaxCreditFunding;
        private double m_dblTaxCredits;
        private double m_dblTotalNICs;
        private double m_dblTotalTax;
        private double m_dblTotalTaxandNIC;
        private double m_dblTotalSLoan;
        private double m_dblIncentivePayment;
        /// <summary>
        /// The twelve booleans default to false, so a caller reading a new instance sees every one
        /// of them unset until it is assigned.
        /// </summary>
        private bool m_blnP14Enclosed;
        private bool m_blnFormForEveryone;
        private bool m_blnFreeOfTaxPayments;
        private bool m_blnExpensesorBenefits;
        private bool m_blnEmpOutOfUK;
        /// <summary>
        /// Each IsInc flag is separate from its paired flag; setting blnEmpOutOfUK true leaves
        /// blnEmpOutOfUKIsInc false, and the reverse combination is accepted as well.
        /// </summary>
        private bool m_blnEmpOutOfUKIsInc;
        private bool m_blnEmpPaidtoThirdParty;
        private bool m_blnEmpPaidtoThirdPartyIsInc;
        private bool m_blnServicePayments;
        private bool m_blnServicePaymentsIsInc;
        private int m_lngNoParts;
        private bool m_blnP38ADue;
        private bool m_blnP11DDue;
        /// <summary>
        /// These four doubles come after the flags in declaration order but behave like the other
        /// amounts, and they also start at 0.
        /// </summary>
        private double m_dblOSPPRecovered;
        private double m_dblOSPPCompensation;
        private double m_dblASPPRecovered;
        private double m_dblASPPCompensation;
        /// <summary>
        /// Like the other integers it is only stored; nothing here compares it with lngPKP35Detail
        /// or looks it up.
        /// </summary>
        private int m_lngFKP35DetailPreviousYear;
        public int lngPKP35Detail
        {
            get { return m_lngPKP35Detail; }
            set { m_lngPKP35Detail = value; }
        }
        /// <summary>
        /// lngFKCompany is stored as given, nothing here checks it against any other record, and a
        /// new instance holds 0.
        /// </summary>
        public int lngFKCompany
		{
			get { return m_lngFKCompany; }
			set { m_lngFKCompany = value; }
		}
		/// <summary>
		/// Each prefix has separate Recovered and Compensation values; the class keeps them apart
		/// and never adds one to the other.
		/// </summary>
		public double dblSAPRecovered
		{
			get { return m_dblSAPRecovered; }
			set { m_dblSAPRecovered = value; }
		}
		public double dblSAPCompensation
		{
			get { return m_dblSAPCompensation; }
			set { m_dblSAPCompensation = value; }
		}
		public double dblSMPRecovered
		{
			get { return m_dblSMPRecovered; }
			set { m_dblSMPRecovered = value; }
		}
		public double dblSMPCompensation
		{
			get { return m_dblSMPCompensation; }
			set { m_dblSMPCompensation = value; }
		}
		public double dblSPPRecovered
		{
			get { return m_dblSPPRecovered; }
			set { m_dblSPPRecovered = value; }
		}
		public double dblSPPCompensation
		{
			get { return m_dblSPPCompensation; }
			set { m_dblSPPCompensation = value; }
		}
		public double dblSSPRecovered
		{
			get { return m_dblSSPRecovered; }
			set { m_dblSSPRecovered = value; }
		}
		public double dblStatutoryFunding
		{
			get { return m_dblStatutoryFunding; }
			set { m_dblStatutoryFunding = value; }
		}
		public double dblCISDeductions
		{
			get { return m_dblCISDeductions; }
			set { m_dblCISDeductions = value; }
		}
		public double dblSubContractorDeductions
		{
			get { return m_dblSubContractorDeductions; }
			set { m_dblSubContractorDeductions = value; }
		}
		public double dblTaxNIAlreadyPaid
		{
			get { return m_dblTaxNIAlreadyPaid; }
			set { m_dblTaxNIAlreadyPaid = value; }
		}
		public double dblTaxAdvance
		{
			get { return m_dblTaxAdvance; }
			set { m_dblTaxAdvance = value; }
		}
		public double dblTaxCreditFunding
		{
			get { return m_dblTaxCreditFunding; }
			set { m_dblTaxCreditFunding = value; }
		}
		public double dblTaxCredits
		{
			get { return m_dblTaxCredits; }
			set { m_dblTaxCredits = value; }
		}
		public double dblTotalNICs
		{
			get { return m_dblTotalNICs; }
			set { m_dblTotalNICs = value; }
		}
		public double dblTotalTax
		{
			get { return m_dblTotalTax; }
			set { m_dblTotalTax = value; }
		}
		/// <summary>
		/// Stored on its own, not derived. Assigning dblTotalTax = 100 and dblTotalNICs = 50 leaves
		/// this at 0 until a caller sets it, and later changes to either part do not update it.
		/// </summary>
		public double dblTotalTaxandNIC
		{
			get { return m_dblTotalTaxandNIC; }
			set { m_dblTotalTaxandNIC = value; }
		}
		public double dblTotalSLoan
		{
			get { return m_dblTotalSLoan; }
			set { m_dblTotalSLoan = value; }
		}
		public double dblIncentivePayment
		{
			get { return m_dblIncentivePayment; }
			set { m_dblIncentivePayment = value; }
		}
		public bool blnP14Enclosed
		{
			get { return m_blnP14Enclosed; }
			set { m_blnP14Enclosed = value; }
		}
		public bool blnFormForEveryone
		{
			get { return m_blnFormForEveryone; }
			set { m_blnFormForEveryone = value; }
		}
		public bool blnFreeOfTaxPayments
		{
			get { return m_blnFreeOfTaxPayments; }
			set { m_blnFreeOfTaxPayments = value; }
		}
		public bool blnExpensesorBenefits
		{
			get { return m_blnExpensesorBenefits; }
			set { m_blnExpensesorBenefits = value; }
		}
		public bool blnEmpOutOfUK
		{
			get { return m_blnEmpOutOfUK; }
			set { m_blnEmpOutOfUK = value; }
		}

		public bool blnEmpOutOfUKIsInc
		{
			get { return m_blnEmpOutOfUKIsInc; }
			set { m_blnEmpOutOfUKIsInc = value; }
		}

		public bool blnEmpPaidtoThirdParty
		{
			get { return m_blnEmpPaidtoThirdParty; }
			set { m_blnEmpPaidtoThirdParty = value; }
		}
		public bool blnEmpPaidtoThirdPartyIsInc
		{
			get { return m_blnEmpPaidtoThirdPartyIsInc; }
			set { m_blnEmpPaidtoThirdPartyIsInc = value; }
		}
		public bool blnServicePayments
		{
			get { return m_blnServicePayments; }
			set { m_blnServicePayments = value; }
		}
		public bool blnServicePaymentsIsInc
		{
			get { return m_blnServicePaymentsIsInc; }
			set { m_blnServicePaymentsIsInc = value; }
		}
		/// <summary>
		/// An int with no range check, so zero and negative values are stored as given.
		/// </summary>
		public int lngNoParts
		{
			get { return m_lngNoParts; }
			set { m_lngNoParts = value; }
		}
		public bool blnP38ADue
		{
			get { return m_blnP38ADue; }
			set { m_blnP38ADue = value; }
		}
		public bool blnP11DDue
		{
			get { return m_blnP11DDue; }
			set { m_blnP11DDue = value; }
		}
		public double dblOSPPRecovered
		{
			get { return m_dblOSPPRecovered; }
			set { m_dblOSPPRecovered = value; }
		}
		public double dblOSPPCompensation
		{
			get { return m_dblOSPPCompensation; }
			set { m_dblOSPPCompensation = value; }
		}
		public double dblASPPRecovered
		{
			get { return m_dblASPPRecovered; }
			set { m_dblASPPRecovered = value; }
		}
		public double dblASPPCompensation
		{
			get { return m_dblASPPCompensation; }
			set { m_dblASPPCompensation = value; }
		}
		public int lngFKP35DetailPreviousYear
		{
			get { return m_lngFKP35DetailPreviousYear; }
			set { m_lngFKP35DetailPreviousYear = value; }
		}

	    /// <summary>
	    /// Sets each of the thirty-nine members through its property in declaration order. The
	    /// double assignments use the int literal 0, which C# converts to 0.0. Because the setters
	    /// are plain pass-throughs, the result matches the field defaults, but any logic later put
	    /// in a setter would run here for every new instance.
	    /// </summary>
	    public P35Detail()
		{
			lngPKP35Detail = 0;
			lngFKCompany = 0;
			dblSAPRecovered = 0;
			dblSAPCompensation = 0;
			dblSMPRecovered = 0;
			dblSMPCompensation = 0;
			dblSPPRecovered = 0;
			dblSPPCompensation = 0;
			dblSSPRecovered = 0;
			dblStatutoryFunding = 0;
			dblCISDeductions = 0;
			dblSubContractorDeductions = 0;
			dblTaxNIAlreadyPaid = 0;
			dblTaxAdvance = 0;
			dblTaxCreditFunding = 0;
			dblTaxCredits = 0;
			dblTotalNICs = 0;
			dblTotalTax = 0;
			dblTotalTaxandNIC = 0;
			dblTotalSLoan = 0;
			dblIncentivePayment  = 0;
			blnP14Enclosed = false;
			blnFormForEveryone = false;
			blnFreeOfTaxPayments = false;
			blnExpensesorBenefits = false;
			blnEmpOutOfUK = false;
			blnEmpOutOfUKIsInc = false;
			blnEmpPaidtoThirdParty = false;
			blnEmpPaidtoThirdPartyIsInc = false;
			blnServicePayments = false;
			blnServicePaymentsIsInc = false;
			lngNoParts = 0;
			blnP38ADue = false;
			blnP11DDue = false;
			dblOSPPRecovered  = 0;
			dblOSPPCompensation  = 0;
			dblASPPRecovered = 0;
			dblASPPCompensation = 0;
			lngFKP35DetailPreviousYear = 0;
        }
	}
}
