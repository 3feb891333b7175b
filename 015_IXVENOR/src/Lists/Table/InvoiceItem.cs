/*
 * Holds one line of data as plain get/set properties: Int32 identifiers and a type code, a name
 * string, a Boolean and six Doubles. No property derives its value from another, so amounts and
 * totals are only what callers assign. The constructor starts the numbers at zero, the flag at
 * false and strName at an empty string.
 */
using System;
using System.Data.SqlClient;

namespace IXVENOR.Lists.Table
{
    public class InvoiceItem
    {
        // Private variables
        private Int32 _lngPKInvoiceItem;
        private Int32 _lngFKInvoice;
        private String _strName;
        private Double _dblVATRate;
        private Double _dblRate;
        private Double _dblQuantity;
        /// <summary>
        /// _dblAmount, _dblSubTotal and _dblVAT are stored, not computed. For example, with dblRate
        /// at 10 and dblQuantity at 3, dblSubTotal stays 0.0 after construction until a caller sets
        /// it to 30 or any other value.
        /// </summary>
        private Double _dblAmount;
        /// <summary>
        /// This is an Int32 with no range check, so any number is kept as given, and the class
        /// defines no named values for it.
        /// </summary>
        private Int32 _lngenmAmountType;
        private Double _dblSubTotal;
        private Double _dblVAT;
        private Boolean _blnDiscountable;
        public Int32 lngPKInvoiceItem
        {
            get { return _lngPKInvoiceItem; }
            set { _lngPKInvoiceItem = value; }
        }

        public Int32 lngFKInvoice
        {
            get { return _lngFKInvoice; }
            set { _lngFKInvoice = value; }
        }

        public String strName
        {
            get { return _strName; }
            set { _strName = value; }
        }

        public Double dblVATRate
        {
            get { return _dblVATRate; }
            set { _dblVATRate = value; }
        }

        public Double dblRate
        {
            get { return _dblRate; }
            set { _dblRate = value; }
        }

        public Double dblQuantity
        {
            get { return _dblQuantity; }
            set { _dblQuantity = value; }
        }

        public Double dblAmount
        {
            get { return _dblAmount; }
            set { _dblAmount = value; }
        }

        public Int32 lngenmAmountType
        {
            get { return _lngenmAmountType; }
            set { _lngenmAmountType = value; }
        }

        public Double dblSubTotal
        {
            get { return _dblSubTotal; }
            set { _dblSubTotal = value; }
        }

        public Double dblVAT
        {
            get { return _dblVAT; }
            set { _dblVAT = value; }
        }

        public Boolean blnDiscountable
        {
            get { return _blnDiscountable; }
            set { _blnDiscountable = value; }
        }

        public Int32 lngFKInvoiceItemPreviousYear { get; set; }

        /// <summary>
        /// Initializes a new instance of the InvoiceItem class.
        /// </summary>
        public InvoiceItem()
        {
            lngPKInvoiceItem = 0;
            lngFKInvoice = 0;
            // Without this line strName would start as null rather than an empty string.
            strName = "";
            dblVATRate = 0.0;
            dblRate = 0.0;
            dblQuantity = 0.0;
            dblAmount = 0.0;
            lngenmAmountType = 0;
            dblSubTotal = 0.0;
            dblVAT = 0.0;
            blnDiscountable = false;
            lngFKInvoiceItemPreviousYear = 0;
        }
    }
}
