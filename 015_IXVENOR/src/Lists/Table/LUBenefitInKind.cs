namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table LUBenefitInKind
    /// </summary>
    public class LUBenefitInKind
    {
        /// <summary>
        /// Class constructor for LUBenefitInKind
        /// </summary>
        public LUBenefitInKind()
        {
            // A new type starts unsaved with enum value 0, and every description string starts
            // empty rather than null.
            lngPKLUBenefitInKind = 0;
            lngenmBenefitInKindType = 0;
            strBenefitInKindTypeDescription = "";
            // These labels describe the two values an employee benefit row holds, so they stay
            // empty until the type needs them.
            strValue1Description = "";
            strValue2Description = "";
            lngFKLUBenefitInKindPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKLUBenefitInKind { get; set; }
        /// <summary>
        /// Our Enum that gives meaning to this value
        /// </summary>
        public int lngenmBenefitInKindType { get; set; }
        /// <summary>
        /// The name of the Benefit In Kind
        /// </summary>
        public string strBenefitInKindTypeDescription { get; set; }
        /// <summary>
        /// Descriptionof Value 1
        /// </summary>
        public string strValue1Description { get; set; }
        /// <summary>
        /// Description of Value 2
        /// </summary>
        public string strValue2Description { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKLUBenefitInKindPreviousYear { get; set; }
    }
}
