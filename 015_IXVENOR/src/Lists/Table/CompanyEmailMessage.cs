/*
 * Holds six integer values for one company email message record in private backing fields. Each is
 * exposed through a property that reads and writes its field with no checks, so any integer,
 * negatives included, is accepted.
 */
namespace IXVENOR.Lists.Table
{
    public class CompanyEmailMessage
    {
        private int lngPKCompanyEmailMessage1;
        private int lngFKCompany1;
        private int lngFKEmailMessage1;
        private int lngenmRecipient1;
        private int lngenmFeatureAction1;
        private int lngFKCompanyEmailMessagePreviousYear1;

        #region Incoming Parameters
        public int lngPKCompanyEmailMessage { get => lngPKCompanyEmailMessage1; set => lngPKCompanyEmailMessage1 = value; }
        public int lngFKCompany { get => lngFKCompany1; set => lngFKCompany1 = value; }
        public int lngFKEmailMessage { get => lngFKEmailMessage1; set => lngFKEmailMessage1 = value; }
        public int lngenmRecipient { get => lngenmRecipient1; set => lngenmRecipient1 = value; }
        public int lngenmFeatureAction { get => lngenmFeatureAction1; set => lngenmFeatureAction1 = value; }
        public int lngFKCompanyEmailMessagePreviousYear { get => lngFKCompanyEmailMessagePreviousYear1; set => lngFKCompanyEmailMessagePreviousYear1 = value; }
        #endregion

        /// <summary>
        /// Sets every property to zero through the setters. That is the value a new int field
        /// already has, so a fresh instance reads as all zeros.
        /// </summary>
        public CompanyEmailMessage()
        {
            this.lngPKCompanyEmailMessage = 0;
            this.lngFKCompany = 0;
            this.lngFKEmailMessage = 0;
            this.lngenmRecipient = 0;
            this.lngenmFeatureAction = 0;
            this.lngFKCompanyEmailMessagePreviousYear = 0;
        }
    }
}
