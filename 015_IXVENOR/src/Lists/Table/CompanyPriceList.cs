/*
 * Holds five integer properties describing one company price list entry, with no behaviour beyond
 * the constructor, which sets every property to zero so a new instance starts empty.
 */
namespace IXVENOR.Lists.Table
{
    public class CompanyPriceList
    {
        public int lngPKCompanyPriceList { get; set; }
        public int lngFKCompany { get; set; }
        public int lngenmPriceListFrequency{ get; set; }
        public int lngFKPriceList { get; set; }
        public int lngFKCompanyPriceListPreviousYear { get; set; }
        /// <summary>
        /// Assigning zero explicitly matches the int default, so removing these lines changes
        /// nothing.
        /// </summary>
        public CompanyPriceList()
        {
            this.lngPKCompanyPriceList = 0;
            this.lngFKCompany = 0;
            this.lngenmPriceListFrequency = 0;
            this.lngFKPriceList = 0;
            this.lngFKCompanyPriceListPreviousYear = 0;
        }
    }
}
