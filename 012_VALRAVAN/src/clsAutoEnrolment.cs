namespace VALRAVAN
{
    /// <summary>
    /// Auto-enrolment of employees.
    /// </summary>
    public class clsAutoEnrolment
    {
        /// <summary>
        /// The types of auto-enrolment history rows (tblAutoEnrolHistory.lngAutoEnrolType) that
        /// are written here by name: 6 ends the pension contributions.
        /// </summary>
        public enum enmAutoEnrolHistoryType
        {
            enmAEPensionContributionChangeToManual = 6
        }
    }
}
