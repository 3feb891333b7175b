/*
 * Holds one row of a remittance report: eight Int32 fields place the row by key, company, user,
 * tax year, pay frequency, section, pay period and sort order, one string describes the period,
 * and 21 Double fields carry the amounts. Properties store and return values unchanged, and the
 * constructor sets each number to 0 and the description to "", so a new row adds nothing to totals
 * taken over its amount fields. No amount is derived from another; a field such as dblNetNic is
 * assigned directly, not computed from the others.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The only constructor takes no arguments, so rows are built by creating an empty instance and
    /// then assigning properties one by one.
    /// </summary>
    public class ReportIRRemittance
    {
        private Int32 _lngPKReportIRRemittance;

        /// <summary>
        /// Primary key
        /// </summary>
        public Int32 lngPKReportIRRemittance
        {
            get { return _lngPKReportIRRemittance; }
            set { _lngPKReportIRRemittance = value; }
        }

        private Int32 _lngFKLUPayFrequency;

        /// <summary>
        /// LUPayFrequency
        /// </summary>
        public Int32 lngFKLUPayFrequency
        {
            // Stored as given; no lookup or range check is made on this key.
            get { return _lngFKLUPayFrequency; }
            set { _lngFKLUPayFrequency = value; }
        }

        private Int32 _lngFKCompany;

        /// <summary>
        /// Company
        /// </summary>
        public Int32 lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        private Int32 _lngFKLUTaxYear;

        /// <summary>
        /// LUTaxYear
        /// </summary>
        public Int32 lngFKLUTaxYear
        {
            get { return _lngFKLUTaxYear; }
            set { _lngFKLUTaxYear = value; }
        }

        /// <summary>
        /// Any Int32 is accepted for the section; 0 is its starting value.
        /// </summary>
        private Int32 _lngSection;

        /// <summary>
        /// Section
        /// </summary>
        public Int32 lngSection
        {
            get { return _lngSection; }
            set { _lngSection = value; }
        }

        /// <summary>
        /// The period number is not checked against lngFKLUPayFrequency; a value such as 60 is
        /// stored as readily as 1.
        /// </summary>
        private Int32 _lngPayPeriod;

        /// <summary>
        /// PayPeriod
        /// </summary>
        public Int32 lngPayPeriod
        {
            get { return _lngPayPeriod; }
            set { _lngPayPeriod = value; }
        }

        /// <summary>
        /// Only a stored ordering value; the class sorts nothing itself, and ties between equal
        /// values are not resolved here.
        /// </summary>
        private Int32 _lngSortOrder;

        /// <summary>
        /// SortOrder
        /// </summary>
        public Int32 lngSortOrder
        {
            get { return _lngSortOrder; }
            set { _lngSortOrder = value; }
        }

        /// <summary>
        /// Text for the period, held apart from lngPayPeriod; changing one does not update the
        /// other.
        /// </summary>
        private String _strPayPeriodDesc;

        /// <summary>
        /// PayPeriodDesc
        /// </summary>
        public String strPayPeriodDesc
        {
            get { return _strPayPeriodDesc; }
            set { _strPayPeriodDesc = value; }
        }

        /// <summary>
        /// Every amount field is Double, so sums are binary floating point: adding 0.1 three times
        /// gives 0.30000000000000004, and figures compared to the penny need rounding first.
        /// </summary>
        private Double _dblIncomeTax;

        /// <summary>
        /// IncomeTax
        /// </summary>
        public Double dblIncomeTax
        {
            get { return _dblIncomeTax; }
            set { _dblIncomeTax = value; }
        }

        private Double _dblSLoan;

        /// <summary>
        /// SLoan
        /// </summary>
        public Double dblSLoan
        {
            get { return _dblSLoan; }
            set { _dblSLoan = value; }
        }

        private Double _dblTaxCredits;

        /// <summary>
        /// TaxCredits
        /// </summary>
        public Double dblTaxCredits
        {
            get { return _dblTaxCredits; }
            set { _dblTaxCredits = value; }
        }

        /// <summary>
        /// Assigned directly; the class does not compute it from any other amount field.
        /// </summary>
        private Double _dblNetNic;

        /// <summary>
        /// NetNic
        /// </summary>
        public Double dblNetNic
        {
            get { return _dblNetNic; }
            set { _dblNetNic = value; }
        }

        private Double _dblSicknessPaymentRec;

        /// <summary>
        /// SicknessPaymentRec
        /// </summary>
        public Double dblSicknessPaymentRec
        {
            get { return _dblSicknessPaymentRec; }
            set { _dblSicknessPaymentRec = value; }
        }

        private Double _dblMaternityPaymentRec;

        /// <summary>
        /// MaternityPaymentRec
        /// </summary>
        public Double dblMaternityPaymentRec
        {
            get { return _dblMaternityPaymentRec; }
            set { _dblMaternityPaymentRec = value; }
        }

        /// <summary>
        /// The Maternity, Paternity, Adoption, OrdPat, AddPat and SharedPL amounts each come as a
        /// ...Rec and ...NIComp pair, while dblSicknessPaymentRec has no NIComp partner; the two
        /// halves of a pair are independent, so setting one leaves the other at whatever it held, 0
        /// on a new instance.
        /// </summary>
        private Double _dblMaternityPaymentNIComp;

        /// <summary>
        /// MaternityPaymentNIComp
        /// </summary>
        public Double dblMaternityPaymentNIComp
        {
            get { return _dblMaternityPaymentNIComp; }
            set { _dblMaternityPaymentNIComp = value; }
        }

        private Double _dblPaternityPaymentRec;

        /// <summary>
        /// PaternityPaymentRec
        /// </summary>
        public Double dblPaternityPaymentRec
        {
            get { return _dblPaternityPaymentRec; }
            set { _dblPaternityPaymentRec = value; }
        }

        private Double _dblPaternityPaymentNIComp;

        /// <summary>
        /// PaternityPaymentNIComp
        /// </summary>
        public Double dblPaternityPaymentNIComp
        {
            get { return _dblPaternityPaymentNIComp; }
            set { _dblPaternityPaymentNIComp = value; }
        }

        private Double _dblAdoptionPaymentRec;

        /// <summary>
        /// AdoptionPaymentRec
        /// </summary>
        public Double dblAdoptionPaymentRec
        {
            get { return _dblAdoptionPaymentRec; }
            set { _dblAdoptionPaymentRec = value; }
        }

        private Double _dblAdoptionPaymentNIComp;

        /// <summary>
        /// AdoptionPaymentNIComp
        /// </summary>
        public Double dblAdoptionPaymentNIComp
        {
            get { return _dblAdoptionPaymentNIComp; }
            set { _dblAdoptionPaymentNIComp = value; }
        }

        private Double _dblSubContractorTax;

        /// <summary>
        /// SubContractorTax
        /// </summary>
        public Double dblSubContractorTax
        {
            get { return _dblSubContractorTax; }
            set { _dblSubContractorTax = value; }
        }

        /// <summary>
        /// Sits among the amounts but is an Int32 key; it starts at 0 like the other integers.
        /// </summary>
        private Int32 _lngFKUser;

        /// <summary>
        /// User
        /// </summary>
        public Int32 lngFKUser
        {
            get { return _lngFKUser; }
            set { _lngFKUser = value; }
        }

        /// <summary>
        /// The fields with a 2 suffix are separate stored values; nothing here relates dblSSPRec2
        /// to dblSicknessPaymentRec or dblNI2 to dblNetNic.
        /// </summary>
        private Double _dblSSPRec2;

        /// <summary>
        /// SSPRec2
        /// </summary>
        public Double dblSSPRec2
        {
            get { return _dblSSPRec2; }
            set { _dblSSPRec2 = value; }
        }

        private Double _dblNI2;

        /// <summary>
        /// NI2
        /// </summary>
        public Double dblNI2
        {
            get { return _dblNI2; }
            set { _dblNI2 = value; }
        }

        private Double _dblSSPPaid2;

        /// <summary>
        /// SSPPaid2
        /// </summary>
        public Double dblSSPPaid2
        {
            get { return _dblSSPPaid2; }
            set { _dblSSPPaid2 = value; }
        }

        private Double _dblOrdPatPaymentRec;

        /// <summary>
        /// OrdPatPaymentRec
        /// </summary>
        public Double dblOrdPatPaymentRec
        {
            get { return _dblOrdPatPaymentRec; }
            set { _dblOrdPatPaymentRec = value; }
        }

        private Double _dblAddPatPaymentRec;

        /// <summary>
        /// AddPatPaymentRec
        /// </summary>
        public Double dblAddPatPaymentRec
        {
            get { return _dblAddPatPaymentRec; }
            set { _dblAddPatPaymentRec = value; }
        }

        private Double _dblOrdPatPaymentNIComp;

        /// <summary>
        /// OrdPatPaymentNIComp
        /// </summary>
        public Double dblOrdPatPaymentNIComp
        {
            get { return _dblOrdPatPaymentNIComp; }
            set { _dblOrdPatPaymentNIComp = value; }
        }

        private Double _dblAddPatPaymentNIComp;

        /// <summary>
        /// AddPatPaymentNIComp
        /// </summary>
        public Double dblAddPatPaymentNIComp
        {
            get { return _dblAddPatPaymentNIComp; }
            set { _dblAddPatPaymentNIComp = value; }
        }

        private Double _dblSharedPLRec;

        /// <summary>
        /// SharedPLRec
        /// </summary>
        public Double dblSharedPLRec
        {
            get { return _dblSharedPLRec; }
            set { _dblSharedPLRec = value; }
        }

        private Double _dblSharedPLNIComp;

        /// <summary>
        /// SharedPLNIComp
        /// </summary>
        public Double dblSharedPLNIComp
        {
            get { return _dblSharedPLNIComp; }
            set { _dblSharedPLNIComp = value; }
        }

        /// <summary>
        /// Sets each of the 30 fields explicitly; a fresh instance reports 0 for every amount, so
        /// summing its amount fields gives 0.0.
        /// </summary>
        public ReportIRRemittance()
        {
            _lngPKReportIRRemittance = 0;
            _lngFKLUPayFrequency = 0;
            _lngFKCompany = 0;
            _lngFKLUTaxYear = 0;
            _lngSection = 0;
            _lngPayPeriod = 0;
            _lngSortOrder = 0;
            _strPayPeriodDesc = "";
            _dblIncomeTax = 0;
            _dblSLoan = 0;
            _dblTaxCredits = 0;
            _dblNetNic = 0;
            _dblSicknessPaymentRec = 0;
            _dblMaternityPaymentRec = 0;
            _dblMaternityPaymentNIComp = 0;
            _dblPaternityPaymentRec = 0;
            _dblPaternityPaymentNIComp = 0;
            _dblAdoptionPaymentRec = 0;
            _dblAdoptionPaymentNIComp = 0;
            _dblSubContractorTax = 0;
            _lngFKUser = 0;
            _dblSSPRec2 = 0;
            _dblNI2 = 0;
            _dblSSPPaid2 = 0;
            _dblOrdPatPaymentRec = 0;
            _dblAddPatPaymentRec = 0;
            _dblOrdPatPaymentNIComp = 0;
            _dblAddPatPaymentNIComp = 0;
            _dblSharedPLRec = 0;
            _dblSharedPLNIComp = 0;
        }
    }
}
