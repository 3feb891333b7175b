/*
 * Holds one row of figures as plain fields: integers that place the row, a period description, and
 * a long run of double amounts. Each field is reached through a property that only gets or sets
 * it, with no checks and no derived values. Any total or relation between amounts must be worked
 * out by the code that fills or reads the instance. The constructor sets every integer and double
 * to zero and the description to an empty string. The result is a blank row whose amounts can be
 * added up before any of them are filled.
 */
using System;
using System.Data.OleDb;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table {
    // Datalist IRRemittanceExcludeCT
    public class IRRemittanceExcludeCT {
        /// <summary>
        /// The integer fields accept any value, and the class never compares or validates them, so
        /// duplicate, zero or negative values are kept as given.
        /// </summary>
        private int m_lngPKReportIRRemittance;
        private int m_lngFKLUPayFrequency;
        private int m_lngFKCompany;
        private int m_lngFKLUTaxYear;
        private int m_lngSection;
        private int m_lngPayPeriod;
        /// <summary>
        /// Sort order is only stored; nothing in the class orders instances by it, so sorting a
        /// list of rows is left to the code that uses it.
        /// </summary>
        private int m_lngSortOrder;
        /// <summary>
        /// The constructor starts this as an empty string, but the setter accepts null.
        /// </summary>
        private string m_strPayPeriodDesc;
        /// <summary>
        /// Each double amount is independent: none is computed from another, so changing one leaves
        /// every other field as it was.
        /// </summary>
        private Double m_dblIncomeTax;
        private Double m_dblSLoan;
        private Double m_dblTaxCredits;
        private Double m_dblNetNic;
        private Double m_dblSicknessPaymentRec;
        private Double m_dblMaternityPaymentRec;
        private Double m_dblMaternityPaymentNIComp;
        private Double m_dblPaternityPaymentRec;
        private Double m_dblPaternityPaymentNIComp;
        private Double m_dblAdoptionPaymentRec;
        private Double m_dblAdoptionPaymentNIComp;
        private Double m_dblSubContractorTax;
        private int m_lngFKUser;
        private Double m_dblOrdPatPaymentRec;
        private Double m_dblAddPatPaymentRec;
        private Double m_dblOrdPatPaymentNIComp;
        private Double m_dblAddPatPaymentNIComp;
        private Double m_dblSSPRec2;
        private Double m_dblNI2;
        private Double m_dblSSPPaid2;
        private Double m_dblSharedPLRec;
        private Double m_dblSharedPLNIComp;
        /// <summary>
        /// The properties store exactly what they are given, so a negative, infinite or NaN amount
        /// is kept unchanged.
        /// </summary>
        public int lngPKReportIRRemittance { get { return m_lngPKReportIRRemittance; } set { m_lngPKReportIRRemittance = value;  } }
        public int lngFKLUPayFrequency { get { return m_lngFKLUPayFrequency; } set { m_lngFKLUPayFrequency = value;  } }
        public int lngFKCompany { get { return m_lngFKCompany; } set { m_lngFKCompany = value;  } }
        public int lngFKLUTaxYear { get { return m_lngFKLUTaxYear; } set { m_lngFKLUTaxYear = value;  } }
        public int lngSection { get { return m_lngSection; } set { m_lngSection = value;  } }
        public int lngPayPeriod { get { return m_lngPayPeriod; } set { m_lngPayPeriod = value;  } }
        public int lngSortOrder { get { return m_lngSortOrder; } set { m_lngSortOrder = value;  } }
        public string strPayPeriodDesc { get { return m_strPayPeriodDesc; } set { m_strPayPeriodDesc = value;  } }
        public Double dblIncomeTax { get { return m_dblIncomeTax; } set { m_dblIncomeTax = value;  } }
        public Double dblSLoan { get { return m_dblSLoan; } set { m_dblSLoan = value;  } }
        public Double dblTaxCredits { get { return m_dblTaxCredits; } set { m_dblTaxCredits = value;  } }
        public Double dblNetNic { get { return m_dblNetNic; } set { m_dblNetNic = value;  } }
        public Double dblSicknessPaymentRec { get { return m_dblSicknessPaymentRec; } set { m_dblSicknessPaymentRec = value;  } }
        public Double dblMaternityPaymentRec { get { return m_dblMaternityPaymentRec; } set { m_dblMaternityPaymentRec = value;  } }
        public Double dblMaternityPaymentNIComp { get { return m_dblMaternityPaymentNIComp; } set { m_dblMaternityPaymentNIComp = value;  } }
        public Double dblPaternityPaymentRec { get { return m_dblPaternityPaymentRec; } set { m_dblPaternityPaymentRec = value;  } }
        public Double dblPaternityPaymentNIComp { get { return m_dblPaternityPaymentNIComp; } set { m_dblPaternityPaymentNIComp = value;  } }
        public Double dblAdoptionPaymentRec { get { return m_dblAdoptionPaymentRec; } set { m_dblAdoptionPaymentRec = value;  } }
        public Double dblAdoptionPaymentNIComp { get { return m_dblAdoptionPaymentNIComp; } set { m_dblAdoptionPaymentNIComp = value;  } }
        public Double dblSubContractorTax { get { return m_dblSubContractorTax; } set { m_dblSubContractorTax = value;  } }
        public int lngFKUser { get { return m_lngFKUser; } set { m_lngFKUser = value;  } }
        public Double dblOrdPatPaymentRec { get { return m_dblOrdPatPaymentRec; } set { m_dblOrdPatPaymentRec = value;  } }
        public Double dblAddPatPaymentRec { get { return m_dblAddPatPaymentRec; } set { m_dblAddPatPaymentRec = value;  } }
        public Double dblOrdPatPaymentNIComp { get { return m_dblOrdPatPaymentNIComp; } set { m_dblOrdPatPaymentNIComp = value;  } }
        public Double dblAddPatPaymentNIComp { get { return m_dblAddPatPaymentNIComp; } set { m_dblAddPatPaymentNIComp = value;  } }
        public Double dblSSPRec2 { get { return m_dblSSPRec2; } set { m_dblSSPRec2 = value;  } }
        public Double dblNI2 { get { return m_dblNI2; } set { m_dblNI2 = value;  } }
        public Double dblSSPPaid2 { get { return m_dblSSPPaid2; } set { m_dblSSPPaid2 = value;  } }
        public Double dblSharedPLRec { get { return m_dblSharedPLRec; } set { m_dblSharedPLRec = value;  } }
        public Double dblSharedPLNIComp { get { return m_dblSharedPLNIComp; } set { m_dblSharedPLNIComp = value;  } }

        /// <summary>
        /// Every member is reset through its property. The zeros match the fields' default values,
        /// so the description is the only field whose starting value differs from what it would
        /// hold without this constructor. Without it, the description would start as null.
        /// </summary>
        public IRRemittanceExcludeCT() {
            lngPKReportIRRemittance = 0;
            lngFKLUPayFrequency = 0;
            lngFKCompany = 0;
            lngFKLUTaxYear = 0;
            lngSection = 0;
            lngPayPeriod = 0;
            lngSortOrder = 0;
            strPayPeriodDesc = "";
            dblIncomeTax = 0.0;
            dblSLoan = 0.0;
            dblTaxCredits = 0.0;
            dblNetNic = 0.0;
            dblSicknessPaymentRec = 0.0;
            dblMaternityPaymentRec = 0.0;
            dblMaternityPaymentNIComp = 0.0;
            dblPaternityPaymentRec = 0.0;
            dblPaternityPaymentNIComp = 0.0;
            dblAdoptionPaymentRec = 0.0;
            dblAdoptionPaymentNIComp = 0.0;
            dblSubContractorTax = 0.0;
            // The user integer is reset among the amounts in field order. The order of these
            // assignments does not matter, because no setter reads another field.
            lngFKUser = 0;
            dblOrdPatPaymentRec = 0.0;
            dblAddPatPaymentRec = 0.0;
            dblOrdPatPaymentNIComp = 0.0;
            dblAddPatPaymentNIComp = 0.0;
            dblSSPRec2 = 0.0;
            dblNI2 = 0.0;
            dblSSPPaid2 = 0.0;
            dblSharedPLRec = 0.0;
            // This is the last amount reset. A new field only needs a line here if its starting
            // value should differ from its type's default. String fields always need one, because
            // they would otherwise start as null.
            dblSharedPLNIComp = 0.0;
        }
    }
}
