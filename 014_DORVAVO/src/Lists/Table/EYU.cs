/*
 * Holds one EYU record as a flat set of mutable values: four integer identifiers, seventeen double
 * amounts and one tax-code string. Each public property reads and writes its private backing field
 * directly, with no validation, rounding or change tracking, so callers may set values in any
 * order. The constructor starts every value at zero or an empty string.
 */
namespace DORVAVO.Lists.Table
{
    public class EYU
    {
        /// <summary>
        /// None of the four int fields is checked for sign or for pointing at an existing record;
        /// zero is simply the starting value.
        /// </summary>
        private int _lngPKEYU;
        private int _lngFKEmployee;
        private int _lngFKLUTaxYear;
        private int _lngFKRTILog;
        /// <summary>
        /// No property limits sign or range, so negative or very large amounts are stored exactly
        /// as given.
        /// </summary>
        private double _dblTaxableGross;
        private double _dblTaxPaid;
        private double _dblStudentLoan;
        private double _dblSSP;
        private double _dblSMP;
        private double _dblSAP;
        private double _dblOSPP;
        private double _dblASPP;
        /// <summary>
        /// The only reference-type field; the constructor makes it an empty string, but the setter
        /// also accepts null, so readers cannot assume a non-null value after assignment.
        /// </summary>
        private string _strTaxCode;
        /// <summary>
        /// The three dblTriv values are separate fields rather than a collection; adding another
        /// would need its own field, property and constructor line.
        /// </summary>
        private double _dblTriv1;
        private double _dblTriv2;
        private double _dblTriv3;
        private double _dblSPP;
        private double _dblShPP;
        private double _dblEePenContsPaidUnderNPA;
        private double _dblEePenContsNotPaidUnderNPA;
        private double _dblBenefitsTaxedViaPayroll;
        private double _dblTrivialCommutationPayment;

        /// <summary>
        /// Each property is a plain pass-through, so reading returns exactly the last value
        /// written; for example, setting dblTaxPaid to 12.5 and reading it back gives 12.5.
        /// </summary>
        public int lngPKEYU
        {
            get => _lngPKEYU;
            set => _lngPKEYU = value;
        }

        public int lngFKEmployee
        {
            get => _lngFKEmployee;
            set => _lngFKEmployee = value;
        }

        public int lngFKLUTaxYear
        {
            get => _lngFKLUTaxYear;
            set => _lngFKLUTaxYear = value;
        }

        public int lngFKRTILog
        {
            get => _lngFKRTILog;
            set => _lngFKRTILog = value;
        }

        public double dblTaxableGross
        {
            get => _dblTaxableGross;
            set => _dblTaxableGross = value;
        }

        public double dblTaxPaid
        {
            get => _dblTaxPaid;
            set => _dblTaxPaid = value;
        }

        public double dblStudentLoan
        {
            get => _dblStudentLoan;
            set => _dblStudentLoan = value;
        }

        public double dblSSP
        {
            get => _dblSSP;
            set => _dblSSP = value;
        }

        public double dblSMP
        {
            get => _dblSMP;
            set => _dblSMP = value;
        }

        public double dblSAP
        {
            get => _dblSAP;
            set => _dblSAP = value;
        }

        public double dblOSPP
        {
            get => _dblOSPP;
            set => _dblOSPP = value;
        }

        public double dblASPP
        {
            get => _dblASPP;
            set => _dblASPP = value;
        }

        public string strTaxCode
        {
            get => _strTaxCode;
            set => _strTaxCode = value;
        }

        public double dblTriv1
        {
            get => _dblTriv1;
            set => _dblTriv1 = value;
        }

        public double dblTriv2
        {
            get => _dblTriv2;
            set => _dblTriv2 = value;
        }

        public double dblTriv3
        {
            get => _dblTriv3;
            set => _dblTriv3 = value;
        }

        public double dblSPP
        {
            get => _dblSPP;
            set => _dblSPP = value;
        }

        public double dblShPP
        {
            get => _dblShPP;
            set => _dblShPP = value;
        }

        public double dblEePenContsPaidUnderNPA
        {
            get => _dblEePenContsPaidUnderNPA;
            set => _dblEePenContsPaidUnderNPA = value;
        }

        public double dblEePenContsNotPaidUnderNPA
        {
            get => _dblEePenContsNotPaidUnderNPA;
            set => _dblEePenContsNotPaidUnderNPA = value;
        }

        public double dblBenefitsTaxedViaPayroll
        {
            get => _dblBenefitsTaxedViaPayroll;
            set => _dblBenefitsTaxedViaPayroll = value;
        }

        public double dblTrivialCommutationPayment
        {
            get => _dblTrivialCommutationPayment;
            set => _dblTrivialCommutationPayment = value;
        }

        /// <summary>
        /// Assigns through the properties rather than the fields, so each setter runs once during
        /// construction.
        /// </summary>
        public EYU()
        {
            lngPKEYU = 0;
            lngFKEmployee = 0;
            lngFKLUTaxYear = 0;
            lngFKRTILog = 0;
            dblTaxableGross = 0.0;
            dblTaxPaid = 0.0;
            dblStudentLoan = 0.0;
            dblSSP = 0.0;
            dblSMP = 0.0;
            dblSAP = 0.0;
            dblOSPP = 0.0;
            dblASPP = 0.0;
            // Without this line _strTaxCode would start as null, whereas the numeric fields would
            // already be zero by default.
            strTaxCode = "";
            dblTriv1 = 0.0;
            dblTriv2 = 0.0;
            dblTriv3 = 0.0;
            dblSPP = 0.0;
            dblShPP = 0.0;
            dblEePenContsPaidUnderNPA = 0.0;
            dblEePenContsNotPaidUnderNPA = 0.0;
            dblBenefitsTaxedViaPayroll = 0.0;
            dblTrivialCommutationPayment = 0.0;
        }
    }
}
