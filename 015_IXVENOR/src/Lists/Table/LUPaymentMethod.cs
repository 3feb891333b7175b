namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table LUPaymentMethod
    /// </summary>
    public class LUPaymentMethod
    {
        /// <summary>
        /// Class constructor for LUPaymentMethod
        /// </summary>
        public LUPaymentMethod()
        {
            // A new payment method starts unsaved, first in sort order and not modifiable, with an
            // empty name instead of null.
            lngPKLUPaymentMethod = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            strPaymentMethod = "";
            // 0 is stored until a caller sets a value of the payment method enum; only the integer
            // is kept here.
            lngenmPaymentMethod = 0;
            lngFKLUPaymentMethodPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKLUPaymentMethod { get; set; }
        /// <summary>
        /// How is this ordered in the display combo?
        /// </summary>
        public int lngSortOrder { get; set; }
        /// <summary>
        /// Modify the setting
        /// </summary>
        public bool blnModifiable { get; set; }
        /// <summary>
        /// The name of the setting
        /// </summary>
        public string strPaymentMethod { get; set; }
        /// <summary>
        /// Our Enum that gives meaning to this value
        /// </summary>
        public int lngenmPaymentMethod { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKLUPaymentMethodPreviousYear { get; set; }
    }
}
