/*
 * Records one payment against an invoice: the invoice key, a payment date, a method code held as
 * an int and free-text notes, each behind a pass-through property. The constructor starts the date
 * at the shared default constant and the notes at empty text.
 */
namespace IXVENOR.Lists.Table
{
    public class PaymentMethod
    {
        #region Declarations

        private int _lngPKPaymentMethod;
        /// <summary>
        /// Links to an invoice by integer only. Zero after construction means no invoice is
        /// attached, and nothing here checks it.
        /// </summary>
        private int _lngFKInvoice;
        private System.DateTime _dtmPaymentDate;
        /// <summary>
        /// The method is a raw integer with no check, so any value, including undefined codes, is
        /// stored as given.
        /// </summary>
        private int _lngenmPaymentMethod;
        private string _strNotes;
        private int _lngFKPaymentMethodPreviousYear;

        #endregion

        #region Properties

        public int lngPKPaymentMethod
        {
            get { return _lngPKPaymentMethod; }
            set { _lngPKPaymentMethod = value; }
        }

        public int lngFKInvoice
        {
            get { return _lngFKInvoice; }
            set { _lngFKInvoice = value; }
        }

        public System.DateTime dtmPaymentDate
        {
            get { return _dtmPaymentDate; }
            set { _dtmPaymentDate = value; }
        }

        public int lngenmPaymentMethod
        {
            get { return _lngenmPaymentMethod; }
            set { _lngenmPaymentMethod = value; }
        }

        public string strNotes
        {
            get { return _strNotes; }
            set { _strNotes = value; }
        }

        public int lngFKPaymentMethodPreviousYear
        {
            get { return _lngFKPaymentMethodPreviousYear; }
            set { _lngFKPaymentMethodPreviousYear = value; }
        }

        #endregion

        #region Creat Table

        public PaymentMethod()
        {
            //------------------------ RECORD IDENTIFIERS ------------------------
            lngPKPaymentMethod = 0;
            lngFKInvoice = 0;
            //------------------------ PAYMENT METHOD ------------------------
            dtmPaymentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmPaymentMethod = 0;
            // Notes start as empty text rather than null, so string operations on a fresh object
            // do not throw. A later null assignment is still accepted.
            strNotes = "";
            //------------------------ SUBMITS ONLY ------------------------
            lngFKPaymentMethodPreviousYear = 0;
        }

        #endregion
    }
}
