/*
 * Pairs a decimal amount with a payroll pay frequency; both properties read and write their
 * backing fields directly, with no checks.
 */
namespace TelreNia.GenderPayGapData
{
    public class clsPayFrequencyChangedList
    {
        #region private fields
        private decimal _Amount;
        private GalneRen.Payroll.Enums.PayFrequency _PayFrequency;
        #endregion

        #region public properties
        public decimal Amount { get => _Amount; set => _Amount = value; }
        /// <summary>
        /// If never set, this holds the default value of its type.
        /// </summary>
        public GalneRen.Payroll.Enums.PayFrequency enmPayFrequency { get => _PayFrequency; set => _PayFrequency = value; }
        #endregion
    }
}
