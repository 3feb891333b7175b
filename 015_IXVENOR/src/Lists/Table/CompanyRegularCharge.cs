/*
 * Holds one regular charge set against a company as a rate, an amount and an integer amount type,
 * plus three integer identifiers. It does no arithmetic, so how rate and amount combine is left to
 * callers.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class CompanyRegularCharge
    {
        private Int32 _lngPKCompanyRegularCharge;
        private Int32 _lngFKCompany;
        private Int32 _lngFKLURegularCharge;
        /// <summary>
        /// Stored as Double with no rounding, so a value such as 0.1 is held as the nearest binary
        /// fraction.
        /// </summary>
        private Double _dblRate;
        private Double _dblAmount;
        private Int32 _lngenmAmountType;
        private Int32 _lngFKCompanyRegularChargePreviousYear;

        public Int32 lngPKCompanyRegularCharge { get => _lngPKCompanyRegularCharge; set => _lngPKCompanyRegularCharge = value; }
        public Int32 lngFKCompany { get => _lngFKCompany; set => _lngFKCompany = value; }
        public Int32 lngFKLURegularCharge { get => _lngFKLURegularCharge; set => _lngFKLURegularCharge = value; }
        public Double dblRate { get => _dblRate; set => _dblRate = value; }
        public Double dblAmount { get => _dblAmount; set => _dblAmount = value; }
        /// <summary>
        /// A plain Int32, so any integer is accepted; 0 is the starting value and no range check
        /// applies.
        /// </summary>
        public Int32 lngenmAmountType { get => _lngenmAmountType; set => _lngenmAmountType = value; }
        public Int32 lngFKCompanyRegularChargePreviousYear { get => _lngFKCompanyRegularChargePreviousYear; set => _lngFKCompanyRegularChargePreviousYear = value; }

        public CompanyRegularCharge()
        {
            lngPKCompanyRegularCharge = 0;
            lngFKCompany = 0;
            lngFKLURegularCharge = 0;
            dblRate = 0;
            dblAmount = 0;
            lngenmAmountType = 0;
            lngFKCompanyRegularChargePreviousYear = 0;
        }
    }
}
