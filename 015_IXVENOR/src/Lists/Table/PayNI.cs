/*
 * Holds one wide mutable record of amounts linked to a pay id and a code id. Almost every amount
 * appears twice, once plain and once with a BF prefix. Each amount sits behind a get/set property
 * with no validation. The class computes nothing, so totals, band splits, rebates and the BF
 * figures all have to be filled in by whatever builds the record. The constructor sets every
 * double to zero and both strings to an empty string, so a fresh instance reads as all zeros.
 */
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PayNI
    {
        /// <summary>
        /// This int id sits separate from the string strID further down. The class keeps no link
        /// between the two, so changing one leaves the other as it was.
        /// </summary>
        private int m_lngPKPayNI;

        /// <summary>
        /// This int link id is not checked against anything. It is 0 on a fresh instance, which a
        /// reader cannot tell apart from an explicit 0.
        /// </summary>
        private int m_lngFKPay;

        /// <summary>
        /// This is stored as an int, while strNIRefundNICode below is a string. Nothing keeps the
        /// two consistent, so a refund code can differ from this value.
        /// </summary>
        private int m_lngFKLUNICode;

        /// <summary>
        /// It is declared apart from dblNIEeRefund and the other unprefixed amounts, but field
        /// order has no effect, since every member is reached by name through its property.
        /// </summary>
        private double m_dblNIErRefund;

        /// <summary>
        /// This starts the BF-prefixed group. Each BF amount mirrors an unprefixed amount of the
        /// same remaining name, for example dblBFNIGrs beside dblNIGrs, and the class never copies,
        /// adds or compares the pairs.
        /// </summary>
        private double m_dblBFNIEarnings;

        private double m_dblBFNIGrs;

        /// <summary>
        /// The band-style amounts are separate stored values. Nothing here checks that they add up
        /// to the earnings or gross figures, so a record can hold bands that do not sum to the
        /// earnings amount.
        /// </summary>
        private double m_dblBFUP2LELEarn;

        private double m_dblBFLEL2ETEarn;

        private double m_dblBFLEL2EeTEarn;

        private double m_dblBFEeT2ErTEarn;

        private double m_dblBFErT2UELEarn;

        private double m_dblBFET2UELEarn;

        private double m_dblBFAboveUELEarn;

        private double m_dblBFNIEE;

        private double m_dblBFNIER;

        /// <summary>
        /// This is stored, not derived: it is not recomputed from dblBFNIEE and dblBFNIER when
        /// either changes.
        /// </summary>
        private double m_dblBFNITotal;

        /// <summary>
        /// Rebate and refund amounts are fields of their own. Nothing subtracts them from the
        /// contribution amounts, so any net figure must be worked out by the code that reads the
        /// record.
        /// </summary>
        private double m_dblBFNIEeRebate;

        private double m_dblBFNIErRebate;

        private double m_dblBFCOutEarn;

        private double m_dblBFCOutContributions;

        /// <summary>
        /// This starts the unprefixed amounts that pair with the BF group above, in the same order
        /// for the earlier fields.
        /// </summary>
        private double m_dblNIEarnings;

        private double m_dblNIGrs;

        private double m_dblUP2LELEarn;

        private double m_dblLEL2ETEarn;

        private double m_dblLEL2EeTEarn;

        private double m_dblEeT2ErTEarn;

        private double m_dblErT2UELEarn;

        private double m_dblET2UELEarn;

        private double m_dblAboveUELEarn;

        private double m_dblNIEE;

        private double m_dblNIER;

        /// <summary>
        /// This is stored separately from dblNIEE and dblNIER. Setting dblNIEE to 10 and dblNIER to
        /// 12 leaves this at 0 until it is assigned 22 or any other value, since no property
        /// updates another.
        /// </summary>
        private double m_dblNITotal;

        private double m_dblNIEeRebate;

        private double m_dblNIErRebate;

        /// <summary>
        /// This is the only unprefixed double without a BF-prefixed counterpart. Code that pairs
        /// fields by name must handle it on its own.
        /// </summary>
        private double m_dblNIHolAmt;

        private double m_dblCOutEarn;

        private double m_dblCOutContributions;

        private double m_dblNIEeRefund;

        private string m_strNIRefundNICode;

        private double m_dblBFNIErRefund;

        private double m_dblBFNIEeRefund;

        /// <summary>
        /// The UAP-named amounts sit alongside the UEL-named ones without replacing them. The class
        /// keeps both sets and gives neither precedence.
        /// </summary>
        private double m_dblBFET2UAP;

        private double m_dblBFUAP2UEL;

        private double m_dblET2UAP;

        private double m_dblUAP2UEL;

        /// <summary>
        /// Two band sequences are stored side by side: LELToSecT, SecTToPriT, PriTToUAP and
        /// LELToPriT, PriTToSecT, SecTToUAP, each with a BF twin. The class does not pick one
        /// sequence or zero the other, so a reader must know which sequence was filled.
        /// </summary>
        private double m_dblLELToSecTEarn;

        private double m_dblSecTToPriTEarn;

        private double m_dblPriTToUAPEarn;

        private double m_dblBFLELToSecTEarn;

        private double m_dblBFSecTToPriTEarn;

        private double m_dblBFPriTToUAPEarn;

        private double m_dblLELToPriTEarn;

        private double m_dblPriTToSecTEarn;

        private double m_dblSecTToUAPEarn;

        private double m_dblBFLELToPriTEarn;

        private double m_dblBFPriTToSecTEarn;

        private double m_dblBFSecTToUAPEarn;

        /// <summary>
        /// This is named with 2 rather than To, so code that maps columns to properties by name
        /// must use this exact spelling.
        /// </summary>
        private double m_dblSecT2UEL;

        private double m_dblBFSecT2UEL;

        private string m_strID;

        /// <summary>
        /// Every property below is a pass-through: the getter returns its backing field and the
        /// setter stores the value unchanged. Negative, NaN or infinite doubles and null strings
        /// are kept as given.
        /// </summary>
        public int lngPKPayNI
        {
            get
            {
                return m_lngPKPayNI;
            }

            set
            {
                m_lngPKPayNI = value;
            }
        }

        public int lngFKPay
        {
            get
            {
                return m_lngFKPay;
            }

            set
            {
                m_lngFKPay = value;
            }
        }

        public int lngFKLUNICode
        {
            get
            {
                return m_lngFKLUNICode;
            }

            set
            {
                m_lngFKLUNICode = value;
            }
        }

        public double dblNIErRefund
        {
            get
            {
                return m_dblNIErRefund;
            }

            set
            {
                m_dblNIErRefund = value;
            }
        }

        public double dblBFNIEarnings
        {
            get
            {
                return m_dblBFNIEarnings;
            }

            set
            {
                m_dblBFNIEarnings = value;
            }
        }

        public double dblBFNIGrs
        {
            get
            {
                return m_dblBFNIGrs;
            }

            set
            {
                m_dblBFNIGrs = value;
            }
        }

        public double dblBFUP2LELEarn
        {
            get
            {
                return m_dblBFUP2LELEarn;
            }

            set
            {
                m_dblBFUP2LELEarn = value;
            }
        }

        public double dblBFLEL2ETEarn
        {
            get
            {
                return m_dblBFLEL2ETEarn;
            }

            set
            {
                m_dblBFLEL2ETEarn = value;
            }
        }

        public double dblBFLEL2EeTEarn
        {
            get
            {
                return m_dblBFLEL2EeTEarn;
            }

            set
            {
                m_dblBFLEL2EeTEarn = value;
            }
        }

        public double dblBFEeT2ErTEarn
        {
            get
            {
                return m_dblBFEeT2ErTEarn;
            }

            set
            {
                m_dblBFEeT2ErTEarn = value;
            }
        }

        public double dblBFErT2UELEarn
        {
            get
            {
                return m_dblBFErT2UELEarn;
            }

            set
            {
                m_dblBFErT2UELEarn = value;
            }
        }

        public double dblBFET2UELEarn
        {
            get
            {
                return m_dblBFET2UELEarn;
            }

            set
            {
                m_dblBFET2UELEarn = value;
            }
        }

        public double dblBFAboveUELEarn
        {
            get
            {
                return m_dblBFAboveUELEarn;
            }

            set
            {
                m_dblBFAboveUELEarn = value;
            }
        }

        public double dblBFNIEE
        {
            get
            {
                return m_dblBFNIEE;
            }

            set
            {
                m_dblBFNIEE = value;
            }
        }

        public double dblBFNIER
        {
            get
            {
                return m_dblBFNIER;
            }

            set
            {
                m_dblBFNIER = value;
            }
        }

        public double dblBFNITotal
        {
            get
            {
                return m_dblBFNITotal;
            }

            set
            {
                m_dblBFNITotal = value;
            }
        }

        public double dblBFNIEeRebate
        {
            get
            {
                return m_dblBFNIEeRebate;
            }

            set
            {
                m_dblBFNIEeRebate = value;
            }
        }

        public double dblBFNIErRebate
        {
            get
            {
                return m_dblBFNIErRebate;
            }

            set
            {
                m_dblBFNIErRebate = value;
            }
        }

        public double dblBFCOutEarn
        {
            get
            {
                return m_dblBFCOutEarn;
            }

            set
            {
                m_dblBFCOutEarn = value;
            }
        }

        public double dblBFCOutContributions
        {
            get
            {
                return m_dblBFCOutContributions;
            }

            set
            {
                m_dblBFCOutContributions = value;
            }
        }

        public double dblNIEarnings
        {
            get
            {
                return m_dblNIEarnings;
            }

            set
            {
                m_dblNIEarnings = value;
            }
        }

        public double dblNIGrs
        {
            get
            {
                return m_dblNIGrs;
            }

            set
            {
                m_dblNIGrs = value;
            }
        }

        public double dblUP2LELEarn
        {
            get
            {
                return m_dblUP2LELEarn;
            }

            set
            {
                m_dblUP2LELEarn = value;
            }
        }

        public double dblLEL2ETEarn
        {
            get
            {
                return m_dblLEL2ETEarn;
            }

            set
            {
                m_dblLEL2ETEarn = value;
            }
        }

        public double dblLEL2EeTEarn
        {
            get
            {
                return m_dblLEL2EeTEarn;
            }

            set
            {
                m_dblLEL2EeTEarn = value;
            }
        }

        public double dblEeT2ErTEarn
        {
            get
            {
                return m_dblEeT2ErTEarn;
            }

            set
            {
                m_dblEeT2ErTEarn = value;
            }
        }

        public double dblErT2UELEarn
        {
            get
            {
                return m_dblErT2UELEarn;
            }

            set
            {
                m_dblErT2UELEarn = value;
            }
        }

        public double dblET2UELEarn
        {
            get
            {
                return m_dblET2UELEarn;
            }

            set
            {
                m_dblET2UELEarn = value;
            }
        }

        public double dblAboveUELEarn
        {
            get
            {
                return m_dblAboveUELEarn;
            }

            set
            {
                m_dblAboveUELEarn = value;
            }
        }

        public double dblNIEE
        {
            get
            {
                return m_dblNIEE;
            }

            set
            {
                m_dblNIEE = value;
            }
        }

        public double dblNIER
        {
            get
            {
                return m_dblNIER;
            }

            set
            {
                m_dblNIER = value;
            }
        }

        /// <summary>
        /// Writing this total does not change dblNIEE or dblNIER, so the three can disagree if they
        /// are set separately.
        /// </summary>
        public double dblNITotal
        {
            get
            {
                return m_dblNITotal;
            }

            set
            {
                m_dblNITotal = value;
            }
        }

        public double dblNIEeRebate
        {
            get
            {
                return m_dblNIEeRebate;
            }

            set
            {
                m_dblNIEeRebate = value;
            }
        }

        public double dblNIErRebate
        {
            get
            {
                return m_dblNIErRebate;
            }

            set
            {
                m_dblNIErRebate = value;
            }
        }

        /// <summary>
        /// It has no BF twin and no part in any total here. It changes only when assigned directly.
        /// </summary>
        public double dblNIHolAmt
        {
            get
            {
                return m_dblNIHolAmt;
            }

            set
            {
                m_dblNIHolAmt = value;
            }
        }

        public double dblCOutEarn
        {
            get
            {
                return m_dblCOutEarn;
            }

            set
            {
                m_dblCOutEarn = value;
            }
        }

        public double dblCOutContributions
        {
            get
            {
                return m_dblCOutContributions;
            }

            set
            {
                m_dblCOutContributions = value;
            }
        }

        public double dblNIEeRefund
        {
            get
            {
                return m_dblNIEeRefund;
            }

            set
            {
                m_dblNIEeRefund = value;
            }
        }

        public string strNIRefundNICode
        {
            get
            {
                return m_strNIRefundNICode;
            }

            set
            {
                m_strNIRefundNICode = value;
            }
        }

        public double dblBFNIErRefund
        {
            get
            {
                return m_dblBFNIErRefund;
            }

            set
            {
                m_dblBFNIErRefund = value;
            }
        }

        public double dblBFNIEeRefund
        {
            get
            {
                return m_dblBFNIEeRefund;
            }

            set
            {
                m_dblBFNIEeRefund = value;
            }
        }

        public double dblBFET2UAP
        {
            get
            {
                return m_dblBFET2UAP;
            }

            set
            {
                m_dblBFET2UAP = value;
            }
        }

        public double dblBFUAP2UEL
        {
            get
            {
                return m_dblBFUAP2UEL;
            }

            set
            {
                m_dblBFUAP2UEL = value;
            }
        }

        public double dblET2UAP
        {
            get
            {
                return m_dblET2UAP;
            }

            set
            {
                m_dblET2UAP = value;
            }
        }

        public double dblUAP2UEL
        {
            get
            {
                return m_dblUAP2UEL;
            }

            set
            {
                m_dblUAP2UEL = value;
            }
        }

        public double dblLELToSecTEarn
        {
            get
            {
                return m_dblLELToSecTEarn;
            }

            set
            {
                m_dblLELToSecTEarn = value;
            }
        }

        public double dblSecTToPriTEarn
        {
            get
            {
                return m_dblSecTToPriTEarn;
            }

            set
            {
                m_dblSecTToPriTEarn = value;
            }
        }

        public double dblPriTToUAPEarn
        {
            get
            {
                return m_dblPriTToUAPEarn;
            }

            set
            {
                m_dblPriTToUAPEarn = value;
            }
        }

        public double dblBFLELToSecTEarn
        {
            get
            {
                return m_dblBFLELToSecTEarn;
            }

            set
            {
                m_dblBFLELToSecTEarn = value;
            }
        }

        public double dblBFSecTToPriTEarn
        {
            get
            {
                return m_dblBFSecTToPriTEarn;
            }

            set
            {
                m_dblBFSecTToPriTEarn = value;
            }
        }

        public double dblBFPriTToUAPEarn
        {
            get
            {
                return m_dblBFPriTToUAPEarn;
            }

            set
            {
                m_dblBFPriTToUAPEarn = value;
            }
        }

        public double dblLELToPriTEarn
        {
            get
            {
                return m_dblLELToPriTEarn;
            }

            set
            {
                m_dblLELToPriTEarn = value;
            }
        }

        public double dblPriTToSecTEarn
        {
            get
            {
                return m_dblPriTToSecTEarn;
            }

            set
            {
                m_dblPriTToSecTEarn = value;
            }
        }

        public double dblSecTToUAPEarn
        {
            get
            {
                return m_dblSecTToUAPEarn;
            }

            set
            {
                m_dblSecTToUAPEarn = value;
            }
        }

        public double dblBFLELToPriTEarn
        {
            get
            {
                return m_dblBFLELToPriTEarn;
            }

            set
            {
                m_dblBFLELToPriTEarn = value;
            }
        }

        public double dblBFPriTToSecTEarn
        {
            get
            {
                return m_dblBFPriTToSecTEarn;
            }

            set
            {
                m_dblBFPriTToSecTEarn = value;
            }
        }

        public double dblBFSecTToUAPEarn
        {
            get
            {
                return m_dblBFSecTToUAPEarn;
            }

            set
            {
                m_dblBFSecTToUAPEarn = value;
            }
        }

        public double dblSecT2UEL
        {
            get
            {
                return m_dblSecT2UEL;
            }

            set
            {
                m_dblSecT2UEL = value;
            }
        }

        public double dblBFSecT2UEL
        {
            get
            {
                return m_dblBFSecT2UEL;
            }

            set
            {
                m_dblBFSecT2UEL = value;
            }
        }

        public string strID
        {
            get
            {
                return m_strID;
            }

            set
            {
                m_strID = value;
            }
        }

        /// <summary>
        /// The defaults run through the setters in declaration order. With plain setters the order
        /// has no effect, but a setter that later reads another property would see that property's
        /// default only if it is assigned earlier here.
        /// </summary>
        public PayNI()
        {
            lngPKPayNI = 0;

            lngFKPay = 0;

            lngFKLUNICode = 0;

            dblNIErRefund = 0d;

            dblBFNIEarnings = 0d;

            dblBFNIGrs = 0d;

            dblBFUP2LELEarn = 0d;

            dblBFLEL2ETEarn = 0d;

            dblBFLEL2EeTEarn = 0d;

            dblBFEeT2ErTEarn = 0d;

            dblBFErT2UELEarn = 0d;

            dblBFET2UELEarn = 0d;

            dblBFAboveUELEarn = 0d;

            dblBFNIEE = 0d;

            dblBFNIER = 0d;

            dblBFNITotal = 0d;

            dblBFNIEeRebate = 0d;

            dblBFNIErRebate = 0d;

            dblBFCOutEarn = 0d;

            dblBFCOutContributions = 0d;

            // A new double left out of this list still reads 0, because a double field defaults to
            // 0. A new string left out would read null instead.
            dblNIEarnings = 0d;

            dblNIGrs = 0d;

            dblUP2LELEarn = 0d;

            dblLEL2ETEarn = 0d;

            dblLEL2EeTEarn = 0d;

            dblEeT2ErTEarn = 0d;

            dblErT2UELEarn = 0d;

            dblET2UELEarn = 0d;

            dblAboveUELEarn = 0d;

            dblNIEE = 0d;

            dblNIER = 0d;

            dblNITotal = 0d;

            dblNIEeRebate = 0d;

            dblNIErRebate = 0d;

            dblNIHolAmt = 0d;

            dblCOutEarn = 0d;

            dblCOutContributions = 0d;

            dblNIEeRefund = 0d;

            // Both strings get string.Empty rather than staying null, so a fresh instance's string
            // getters return a non-null value until a caller assigns null.
            strNIRefundNICode = string.Empty;

            dblBFNIErRefund = 0d;

            dblBFNIEeRefund = 0d;

            dblBFET2UAP = 0d;

            dblBFUAP2UEL = 0d;

            dblET2UAP = 0d;

            dblUAP2UEL = 0d;

            dblLELToSecTEarn = 0d;

            dblSecTToPriTEarn = 0d;

            dblPriTToUAPEarn = 0d;

            dblBFLELToSecTEarn = 0d;

            dblBFSecTToPriTEarn = 0d;

            dblBFPriTToUAPEarn = 0d;

            dblLELToPriTEarn = 0d;

            dblPriTToSecTEarn = 0d;

            dblSecTToUAPEarn = 0d;

            dblBFLELToPriTEarn = 0d;

            dblBFPriTToSecTEarn = 0d;

            dblBFSecTToUAPEarn = 0d;

            dblSecT2UEL = 0d;

            dblBFSecT2UEL = 0d;

            strID = string.Empty;
        }

    }
}
