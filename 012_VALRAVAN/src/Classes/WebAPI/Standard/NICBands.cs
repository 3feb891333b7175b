/*
 * Wraps a list of NICBand items under an XML root named NIC with no namespace, each item written
 * as a repeated NICBands element.
 */
using System.Xml.Serialization;
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.Standard
{
    [XmlRoot("NIC", Namespace = "", IsNullable = true)]
    public class NICBands
    {
        private List<NICBand> _lsPayPayNicBand;
        [XmlElement("NICBands")]
        public List<NICBand> lsPayPayNicBand
        {
            get { return _lsPayPayNicBand; }
            set { _lsPayPayNicBand = value; }
        }
    }
}
