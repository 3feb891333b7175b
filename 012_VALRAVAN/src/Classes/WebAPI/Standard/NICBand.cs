/*
 * Defines one set of band earnings figures for XML serialization. Each decimal property is read
 * and written under the short element name in its XmlElement attribute, not its property name, so
 * the attribute strings fix the XML format and properties can be renamed without changing it. Five
 * band figures are mirrored by five BF-prefixed figures, plus a single NIEE value.
 */
using System.Xml.Serialization;

namespace VALRAVAN.Classes.WebAPI.Standard
{
    /// <summary>
    /// XmlRoot applies only when a NICBand is itself the document root; inside NICBands each item
    /// is written as a NICBands element instead.
    /// </summary>
    [XmlRoot("NICBand")]
    public class NICBand
    {
        private decimal _decUP2LELEarn;
        [XmlElement("UpToLEL")]
        public decimal decUP2LELEarn
        {
            get { return _decUP2LELEarn; }
            set { _decUP2LELEarn = value; }
        }
        private decimal _decLELToPriTEarn;
        [XmlElement("LELToPT")]
        public decimal decLELToPriTEarn
        {
            get { return _decLELToPriTEarn; }
            set { _decLELToPriTEarn = value; }
        }
        private decimal _decPriTToSecTEarn;
        [XmlElement("PTToST")]
        public decimal decPriTToSecTEarn
        {
            get { return _decPriTToSecTEarn; }
            set { _decPriTToSecTEarn = value; }
        }
        private decimal _decSecT2UEL;
        [XmlElement("STToUEL")]
        public decimal decSecT2UEL
        {
            get { return _decSecT2UEL; }
            set { _decSecT2UEL = value; }
        }
        private decimal _decAboveUELEarn;
        [XmlElement("AboveUEL")]
        public decimal decAboveUELEarn
        {
            get { return _decAboveUELEarn; }
            set { _decAboveUELEarn = value; }
        }
        /// <summary>
        /// The BF elements repeat the five band names with a BF prefix; XML that omits any element
        /// deserializes with that property left at 0.
        /// </summary>
        private decimal _decBFUP2LELEarn;
        [XmlElement("BFUpToLEL")]
        public decimal decBFUP2LELEarn
        {
            get { return _decBFUP2LELEarn; }
            set { _decBFUP2LELEarn = value; }
        }
        private decimal _decBFLELToPriTEarn;
        [XmlElement("BFLELToPT")]
        public decimal decBFLELToPriTEarn
        {
            get { return _decBFLELToPriTEarn; }
            set { _decBFLELToPriTEarn = value; }
        }
        /// <summary>
        /// The property is spelled with a lowercase t (Prit), unlike decPriTToSecTEarn, while its
        /// XML name BFPTToST follows the usual pattern.
        /// </summary>
        private decimal _decBFPritToSecTEarn;
        [XmlElement("BFPTToST")]
        public decimal decBFPritToSecTEarn
        {
            get { return _decBFPritToSecTEarn; }
            set { _decBFPritToSecTEarn = value; }
        }
        private decimal _decBFSecT2UEL;
        [XmlElement("BFSTToUEL")]
        public decimal decBFSecT2UEL
        {
            get { return _decBFSecT2UEL; }
            set { _decBFSecT2UEL = value; }
        }
        private decimal _decBFAboveUELEarn;
        [XmlElement("BFAboveUEL")]
        public decimal decBFAboveUELEarn
        {
            get { return _decBFAboveUELEarn; }
            set { _decBFAboveUELEarn = value; }
        }
        private decimal _decNIEE;
        [XmlElement("NIEE")]
        public decimal decNIEE
        {
            get { return _decNIEE; }
            set { _decNIEE = value; }
        }
    }
}
