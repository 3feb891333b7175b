/*
 * Holds one invoice as plain data: amounts, dates, integer fields, text fields and integer keys
 * for the company and for the users who acted on it, each in a private field behind a get/set
 * property that stores and returns the value unchanged. The constructor starts numbers at 0,
 * strings empty and dates at the shared clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING. No
 * property computes, validates or updates any other, so totals, dates and user keys stay
 * consistent only if the calling code sets them together.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class Invoice
    {
        #region "Private Variables"

        /// <summary>
        /// Key of this invoice; it reads 0 after construction until a caller assigns it.
        /// </summary>
        private int m_lngPKInvoice;
        /// <summary>
        /// Starts empty; the class neither generates a number nor checks it for uniqueness.
        /// </summary>
        private string m_strInvoiceNumber;
        /// <summary>
        /// The rate, VAT amount, discount and gross and net totals are five separate stored
        /// doubles. Setting dblVATRate and dblTotalNet on a new object, for instance, leaves dblVAT
        /// and dblTotalGross at 0 until a caller assigns them too.
        /// </summary>
        private double m_dblVATRate;
        private double m_dblVAT;
        private double m_dblDiscountAmount;
        private double m_dblTotalGross;
        private double m_dblTotalNet;
        /// <summary>
        /// The invoice, due and sent dates are independent, so the class accepts a due date earlier
        /// than the invoice date.
        /// </summary>
        private System.DateTime m_dtmInvoiceDate;
        private System.DateTime m_dtmPaymentDueDate;
        private System.DateTime m_dtmDateSent;
        /// <summary>
        /// These three are plain ints starting at 0; any int is accepted, so giving the numbers
        /// meaning and refusing unknown ones is left to callers.
        /// </summary>
        private int m_lngenmStatus;
        private int m_lngenmSendMethod;
        private int m_lngenmInvoiceType;
        private string m_strInvoiceMessage;
        /// <summary>
        /// Starts empty, and this class never compares it with strInvoiceNumber or with any other
        /// invoice.
        /// </summary>
        private string m_strCreditedInvoiceNumber;
        private int m_lngFKCompany;
        /// <summary>
        /// Prefix and suffix are kept apart from strInvoiceNumber and never joined here, so a
        /// caller that needs prefix "A", number "17" and suffix "B" as one text must build "A17B"
        /// itself.
        /// </summary>
        private string m_strInvoicePrefix;
        private string m_strInvoiceSuffix;
        /// <summary>
        /// Each step has a user key paired by name with a date field below. The pairs are not
        /// linked, so setting lngFKUserApproved leaves dtmApproved at the default date until it is
        /// assigned as well.
        /// </summary>
        private int m_lngFKUserApproved;
        private int m_lngFKUserSent;
        private int m_lngFKUserCancelled;
        private System.DateTime m_dtmApproved;
        /// <summary>
        /// dtmSent is a separate field from dtmDateSent; assigning one leaves the other unchanged.
        /// </summary>
        private System.DateTime m_dtmSent;
        private System.DateTime m_dtmPaid;
        private System.DateTime m_dtmCancelled;
        /// <summary>
        /// User key for the paid step, declared apart from the other user keys and matched to
        /// dtmPaid only by name.
        /// </summary>
        private int m_lngFKUserPaid;
        /// <summary>
        /// Creation date starts at the shared default and is not set to the current time by this
        /// class.
        /// </summary>
        private System.DateTime m_dtmDateCreated;
        /// <summary>
        /// Integer link named for a previous-year invoice; it starts at 0 and is never looked up
        /// here.
        /// </summary>
        private int m_lngFKInvoicePreviousYear;

        #endregion

        #region "Class Properties"

        public int lngPKInvoice
        {
            get
            {
                return m_lngPKInvoice;
            }

            set
            {
                m_lngPKInvoice = value;
            }
        }
        public string strInvoiceNumber
        {
            get
            {
                return m_strInvoiceNumber;
            }

            set
            {
                m_strInvoiceNumber = value;
            }
        }
        public double dblVATRate
        {
            get
            {
                return m_dblVATRate;
            }

            set
            {
                m_dblVATRate = value;
            }
        }
        public double dblVAT
        {
            get
            {
                return m_dblVAT;
            }

            set
            {
                m_dblVAT = value;
            }
        }
        public double dblDiscountAmount
        {
            get
            {
                return m_dblDiscountAmount;
            }

            set
            {
                m_dblDiscountAmount = value;
            }
        }
        public double dblTotalGross
        {
            get
            {
                return m_dblTotalGross;
            }

            set
            {
                m_dblTotalGross = value;
            }
        }
        public double dblTotalNet
        {
            get
            {
                return m_dblTotalNet;
            }

            set
            {
                m_dblTotalNet = value;
            }
        }
        public System.DateTime dtmInvoiceDate
        {
            get
            {
                return m_dtmInvoiceDate;
            }

            set
            {
                m_dtmInvoiceDate = value;
            }
        }
        public System.DateTime dtmPaymentDueDate
        {
            get
            {
                return m_dtmPaymentDueDate;
            }

            set
            {
                m_dtmPaymentDueDate = value;
            }
        }
        public System.DateTime dtmDateSent
        {
            get
            {
                return m_dtmDateSent;
            }

            set
            {
                m_dtmDateSent = value;
            }
        }
        public int lngenmStatus
        {
            get
            {
                return m_lngenmStatus;
            }

            set
            {
                m_lngenmStatus = value;
            }
        }
        public int lngenmSendMethod
        {
            get
            {
                return m_lngenmSendMethod;
            }

            set
            {
                m_lngenmSendMethod = value;
            }
        }
        public int lngenmInvoiceType
        {
            get
            {
                return m_lngenmInvoiceType;
            }

            set
            {
                m_lngenmInvoiceType = value;
            }
        }
        public string strInvoiceMessage
        {
            get
            {
                return m_strInvoiceMessage;
            }

            set
            {
                m_strInvoiceMessage = value;
            }
        }
        public string strCreditedInvoiceNumber
        {
            get
            {
                return m_strCreditedInvoiceNumber;
            }

            set
            {
                m_strCreditedInvoiceNumber = value;
            }
        }
        public int lngFKCompany
        {
            get
            {
                return m_lngFKCompany;
            }

            set
            {
                m_lngFKCompany = value;
            }
        }
        public string strInvoicePrefix
        {
            get
            {
                return m_strInvoicePrefix;
            }

            set
            {
                m_strInvoicePrefix = value;
            }
        }
        public string strInvoiceSuffix
        {
            get
            {
                return m_strInvoiceSuffix;
            }

            set
            {
                m_strInvoiceSuffix = value;
            }
        }
        public int lngFKUserApproved
        {
            get
            {
                return m_lngFKUserApproved;
            }

            set
            {
                m_lngFKUserApproved = value;
            }
        }
        public int lngFKUserSent
        {
            get
            {
                return m_lngFKUserSent;
            }

            set
            {
                m_lngFKUserSent = value;
            }
        }
        public int lngFKUserCancelled
        {
            get
            {
                return m_lngFKUserCancelled;
            }

            set
            {
                m_lngFKUserCancelled = value;
            }
        }
        public System.DateTime dtmApproved
        {
            get
            {
                return m_dtmApproved;
            }

            set
            {
                m_dtmApproved = value;
            }
        }
        public System.DateTime dtmSent
        {
            get
            {
                return m_dtmSent;
            }

            set
            {
                m_dtmSent = value;
            }
        }
        public System.DateTime dtmPaid
        {
            get
            {
                return m_dtmPaid;
            }

            set
            {
                m_dtmPaid = value;
            }
        }
        public System.DateTime dtmCancelled
        {
            get
            {
                return m_dtmCancelled;
            }

            set
            {
                m_dtmCancelled = value;
            }
        }
        public int lngFKUserPaid
        {
            get
            {
                return m_lngFKUserPaid;
            }

            set
            {
                m_lngFKUserPaid = value;
            }
        }
        public System.DateTime dtmDateCreated
        {
            get
            {
                return m_dtmDateCreated;
            }

            set
            {
                m_dtmDateCreated = value;
            }
        }
        public int lngFKInvoicePreviousYear
        {
            get
            {
                return m_lngFKInvoicePreviousYear;
            }

            set
            {
                m_lngFKInvoicePreviousYear = value;
            }
        }


        #endregion

        #region "Constructors & Destructors"

        /// <summary>
        /// Assigns every value through its property, so a check later added to a setter would also
        /// apply to these defaults. A lngPKInvoice of 0 and an empty strInvoiceNumber are what a
        /// caller sees on an object it has not filled.
        /// </summary>
        public Invoice()
        {
            lngPKInvoice = 0;
            strInvoiceNumber = "";
            dblVATRate = 0;
            dblVAT = 0;
            dblDiscountAmount = 0;
            dblTotalGross = 0;
            dblTotalNet = 0;
            dtmInvoiceDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPaymentDueDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmStatus = 0;
            lngenmSendMethod = 0;
            lngenmInvoiceType = 0;
            strInvoiceMessage = "";
            strCreditedInvoiceNumber = "";
            lngFKCompany = 0;
            strInvoicePrefix = "";
            strInvoiceSuffix = "";
            lngFKUserApproved = 0;
            lngFKUserSent = 0;
            lngFKUserCancelled = 0;
            dtmApproved = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPaid = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmCancelled = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKUserPaid = 0;
            dtmDateCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKInvoicePreviousYear = 0;
        }

        #endregion
    }
}
