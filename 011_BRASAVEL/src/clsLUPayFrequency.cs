using GalneRen.Payroll.Enums;

namespace BRASAVEL
{
    /// <summary>
    /// The pay frequencies of 2017-18.
    /// </summary>
    public class clsLUPayFrequency
    {
        /// <summary>
        /// The short code of a frequency used in file names: W, 2W, 4W, M, Q, H or A. False, with
        /// an empty code, for any other value.
        /// </summary>
        public bool GetPayFrequencyAbbreviationFromEnum(PayFrequency venmPayFrequency, ref string rstrPayFrequencyAbbreviation)
        {
            switch (venmPayFrequency)
            {
                case PayFrequency.PayFrequencyWeekly:
                    rstrPayFrequencyAbbreviation = "W";
                    break;
                case PayFrequency.PayFrequency2Weekly:
                    rstrPayFrequencyAbbreviation = "2W";
                    break;
                case PayFrequency.PayFrequency4Weekly:
                    rstrPayFrequencyAbbreviation = "4W";
                    break;
                case PayFrequency.PayFrequencyMonthly:
                    rstrPayFrequencyAbbreviation = "M";
                    break;
                case PayFrequency.PayFrequencyQuarterly:
                    rstrPayFrequencyAbbreviation = "Q";
                    break;
                case PayFrequency.PayFrequencyHalfYearly:
                    rstrPayFrequencyAbbreviation = "H";
                    break;
                case PayFrequency.PayFrequencyAnnually:
                    rstrPayFrequencyAbbreviation = "A";
                    break;
                default:
                    rstrPayFrequencyAbbreviation = "";
                    return false;
            }
            return true;
        }
    }
}
