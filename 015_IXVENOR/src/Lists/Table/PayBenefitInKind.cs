/*
 * Holds a flat set of int ids, double amounts and two timestamps as a mutable record. Each value
 * lives in a private field behind a get/set property with no validation or side effects. The
 * constructor puts every number at zero and both dates at a shared default. The class derives
 * nothing, so the code that fills an instance must set each figure itself, including the
 * BF-prefixed amounts and the timestamps.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    public class PayBenefitInKind
    {
        private int m_lngPKPayBenefitInKind;

        /// <summary>
        /// The id-style ints (this one, lngFKPay and lngFKEmployeeBenefitInKind) are not checked
        /// against anything. Each is 0 on a fresh instance, so a reader cannot tell an id that was
        /// never set from one deliberately set to 0.
        /// </summary>
        private int m_lngFKEmployee;

        /// <summary>
        /// This is typed as a plain int rather than an enum, so the setter accepts any int whether
        /// or not it matches a defined type. A fresh instance carries 0.
        /// </summary>
        private int m_lngenmBenefitInKindType;

        private double m_dblValue1;

        private double m_dblValue2;

        private double m_dblAmountMadeGood;

        private double m_dblCashEquivalent;

        /// <summary>
        /// Neither timestamp changes when other properties change. dtmModified keeps whatever was
        /// last assigned until a caller sets it again.
        /// </summary>
        private DateTime m_dtmCreated;

        private DateTime m_dtmModified;

        /// <summary>
        /// Each BF-prefixed amount (made good, cash equivalent, taxable benefit) sits beside an
        /// unprefixed counterpart of the same remaining name. The two are stored independently; the
        /// class never copies, adds or compares one against the other.
        /// </summary>
        private double m_dblBFAmountMadeGood;

        private double m_dblBFCashEquivalent;

        private int m_lngFKPay;

        private double m_dblTaxableBenefit;

        private double m_dblBFTaxableBenefit;

        /// <summary>
        /// This has no BF-prefixed partner and is not computed from dblTaxableBenefit. It stays at
        /// 0 until assigned.
        /// </summary>
        private double m_dblCurrentAnnualTaxableBenefit;

        private int m_lngFKEmployeeBenefitInKind;

        /// <summary>
        /// Every property below is a pass-through: the getter returns its backing field and the
        /// setter stores the value unchanged. Negative, NaN or infinite doubles and any DateTime
        /// are kept exactly as given.
        /// </summary>
        public int lngPKPayBenefitInKind
        {
            get
            {
                return m_lngPKPayBenefitInKind;
            }

            set
            {
                m_lngPKPayBenefitInKind = value;
            }
        }

        public int lngFKEmployee
        {
            get
            {
                return m_lngFKEmployee;
            }

            set
            {
                m_lngFKEmployee = value;
            }
        }

        public int lngenmBenefitInKindType
        {
            get
            {
                return m_lngenmBenefitInKindType;
            }

            set
            {
                m_lngenmBenefitInKindType = value;
            }
        }

        public double dblValue1
        {
            get
            {
                return m_dblValue1;
            }

            set
            {
                m_dblValue1 = value;
            }
        }

        public double dblValue2
        {
            get
            {
                return m_dblValue2;
            }

            set
            {
                m_dblValue2 = value;
            }
        }

        public double dblAmountMadeGood
        {
            get
            {
                return m_dblAmountMadeGood;
            }

            set
            {
                m_dblAmountMadeGood = value;
            }
        }

        public double dblCashEquivalent
        {
            get
            {
                return m_dblCashEquivalent;
            }

            set
            {
                m_dblCashEquivalent = value;
            }
        }

        public DateTime dtmCreated
        {
            get
            {
                return m_dtmCreated;
            }

            set
            {
                m_dtmCreated = value;
            }
        }

        public DateTime dtmModified
        {
            get
            {
                return m_dtmModified;
            }

            set
            {
                m_dtmModified = value;
            }
        }

        public double dblBFAmountMadeGood
        {
            get
            {
                return m_dblBFAmountMadeGood;
            }

            set
            {
                m_dblBFAmountMadeGood = value;
            }
        }

        public double dblBFCashEquivalent
        {
            get
            {
                return m_dblBFCashEquivalent;
            }

            set
            {
                m_dblBFCashEquivalent = value;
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

        public double dblTaxableBenefit
        {
            get
            {
                return m_dblTaxableBenefit;
            }

            set
            {
                m_dblTaxableBenefit = value;
            }
        }

        public double dblBFTaxableBenefit
        {
            get
            {
                return m_dblBFTaxableBenefit;
            }

            set
            {
                m_dblBFTaxableBenefit = value;
            }
        }

        public double dblCurrentAnnualTaxableBenefit
        {
            get
            {
                return m_dblCurrentAnnualTaxableBenefit;
            }

            set
            {
                m_dblCurrentAnnualTaxableBenefit = value;
            }
        }

        public int lngFKEmployeeBenefitInKind
        {
            get
            {
                return m_lngFKEmployeeBenefitInKind;
            }

            set
            {
                m_lngFKEmployeeBenefitInKind = value;
            }
        }

        /// <summary>
        /// Adding a field needs a backing field, a property and a default here. A double left out
        /// of this list still reads 0, but a DateTime left out reads default(DateTime) rather than
        /// the shared constant the other dates use.
        /// </summary>
        public PayBenefitInKind()
        {
            lngPKPayBenefitInKind = 0;

            lngFKEmployee = 0;

            lngenmBenefitInKindType = 0;

            dblValue1 = 0d;

            dblValue2 = 0d;

            dblAmountMadeGood = 0d;

            dblCashEquivalent = 0d;

            // Dates start at the clsDefaultColumnValues constant rather than default(DateTime).
            // Code that tests whether a date was ever assigned should therefore compare with that
            // constant.
            dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            dtmModified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;

            dblBFAmountMadeGood = 0d;

            dblBFCashEquivalent = 0d;

            lngFKPay = 0;

            dblTaxableBenefit = 0d;

            dblBFTaxableBenefit = 0d;

            dblCurrentAnnualTaxableBenefit = 0d;

            lngFKEmployeeBenefitInKind = 0;
        }

    }
 }
