namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table PriceListBand
    /// </summary>
    public class PriceListBand
    {
        /// <summary>
        /// Class constructor for PriceListBand
        /// </summary>
        public PriceListBand()
        {
            // Zero keys mean the row is not yet saved and has no parent list or previous-year row;
            // a new band starts with an empty name instead of null.
            lngPKPriceListBand = 0;
            lngFKPriceList = 0;
            lngFrom = 0;
            lngTo = 0;
            // With false, lngTo bounds the band; both bounds start at 0 until a caller sets them.
            blnUnlimited = false;
            strBandName = "";
            dblValue = 0d;
            lngFKPriceListBandPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKPriceListBand { get; set; }
        /// <summary>
        /// FK Link to PriceLists
        /// </summary>
        public int lngFKPriceList { get; set; }
        /// <summary>
        /// How manybods From
        /// </summary>
        public int lngFrom { get; set; }
        /// <summary>
        /// How manybods To
        /// </summary>
        public int lngTo { get; set; }
        /// <summary>
        /// Unlimited? y/n
        /// </summary>
        public bool blnUnlimited { get; set; }
        /// <summary>
        /// How is this band displayed?
        /// </summary>
        public string strBandName { get; set; }
        /// <summary>
        /// The value
        /// </summary>
        public double dblValue { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKPriceListBandPreviousYear { get; set; }
    }
}
