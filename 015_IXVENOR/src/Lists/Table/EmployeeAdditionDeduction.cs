/*
 * Holds one record's values as nineteen public read-write properties: int values, double amounts,
 * bool flags, one string and one DateTime, each backed by a private field that its getter returns
 * and its setter overwrites. Nothing validates, rounds or cross-checks values, so related amounts
 * such as the loan figures and their BF-prefixed counterparts are stored independently. The
 * constructor zeroes numbers, clears flags, sets the string to empty and takes the date from a
 * shared constant.
 */
namespace IXVENOR.Lists.Table
{
    public class EmployeeAdditionDeduction
    {
        private int m_lngPKEmployeeAdditionDeduction;
        public int lngPKEmployeeAdditionDeduction
        {
            get
            {
                return m_lngPKEmployeeAdditionDeduction;
            }
            set
            {
                m_lngPKEmployeeAdditionDeduction = value;
            }
        }

        private int m_lngFKAdditionDeduction;
        public int lngFKAdditionDeduction
        {
            get
            {
                return m_lngFKAdditionDeduction;
            }
            set
            {
                m_lngFKAdditionDeduction = value;
            }
        }

        private int m_lngFKEmployee;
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

        /// <summary>
        /// blnHours is a plain flag; nothing here changes how dblValue is stored when it is true or
        /// false.
        /// </summary>
        private bool m_blnHours;
        public bool blnHours
        {
            get
            {
                return m_blnHours;
            }
            set
            {
                m_blnHours = value;
            }
        }

        /// <summary>
        /// All amount properties use double, a binary floating-point type, so a decimal figure such
        /// as 0.1 is held only approximately, and sums of many values can drift by small fractions.
        /// </summary>
        private double m_dblValue;
        public double dblValue
        {
            get
            {
                return m_dblValue;
            }
            set
            {
                m_dblValue = value;
            }
        }

        /// <summary>
        /// The four loan amounts below are separate fields. Setting dblLoanAmount does not adjust
        /// dblBFLoanAmount, dblLoanDeduction or dblBFLoanDeduction, and negatives are accepted.
        /// </summary>
        private double m_dblLoanAmount;
        public double dblLoanAmount
        {
            get
            {
                return m_dblLoanAmount;
            }
            set
            {
                m_dblLoanAmount = value;
            }
        }

        private double m_dblBFLoanAmount;
        public double dblBFLoanAmount
        {
            get
            {
                return m_dblBFLoanAmount;
            }
            set
            {
                m_dblBFLoanAmount = value;
            }
        }

        private double m_dblLoanDeduction;
        public double dblLoanDeduction
        {
            get
            {
                return m_dblLoanDeduction;
            }
            set
            {
                m_dblLoanDeduction = value;
            }
        }

        private double m_dblBFLoanDeduction;
        public double dblBFLoanDeduction
        {
            get
            {
                return m_dblBFLoanDeduction;
            }
            set
            {
                m_dblBFLoanDeduction = value;
            }
        }

        /// <summary>
        /// DateTime is a value type, so the getter returns a copy and the stored date changes only
        /// through the setter.
        /// </summary>
        private System.DateTime m_dtmRBStartDate;
        public System.DateTime dtmRBStartDate
        {
            get
            {
                return m_dtmRBStartDate;
            }
            set
            {
                m_dtmRBStartDate = value;
            }
        }

        private int m_lngFKLUPaymentMethod;
        public int lngFKLUPaymentMethod
        {
            get
            {
                return m_lngFKLUPaymentMethod;
            }
            set
            {
                m_lngFKLUPaymentMethod = value;
            }
        }

        private int m_lngFKBankAccount;
        public int lngFKBankAccount
        {
            get
            {
                return m_lngFKBankAccount;
            }
            set
            {
                m_lngFKBankAccount = value;
            }
        }

        private bool m_blnCISDedn;
        public bool blnCISDedn
        {
            get
            {
                return m_blnCISDedn;
            }
            set
            {
                m_blnCISDedn = value;
            }
        }

        /// <summary>
        /// This string is set to empty rather than left null, so reads return an empty string until
        /// a caller explicitly assigns null.
        /// </summary>
        private string m_strPayandBillRef;
        public string strPayandBillRef
        {
            get
            {
                return m_strPayandBillRef;
            }
            set
            {
                m_strPayandBillRef = value;
            }
        }

        private bool m_blnUmbrellaExp;
        public bool blnUmbrellaExp
        {
            get
            {
                return m_blnUmbrellaExp;
            }
            set
            {
                m_blnUmbrellaExp = value;
            }
        }

        /// <summary>
        /// dblRate and dblValue are stored side by side with no calculation between them, so any
        /// product or total must be computed by the caller.
        /// </summary>
        private double m_dblRate;
        public double dblRate
        {
            get
            {
                return m_dblRate;
            }
            set
            {
                m_dblRate = value;
            }
        }

        private int m_lngFKGeneralLedger;
        public int lngFKGeneralLedger
        {
            get
            {
                return m_lngFKGeneralLedger;
            }
            set
            {
                m_lngFKGeneralLedger = value;
            }
        }

        private int m_lngFKDepartment;
        public int lngFKDepartment
        {
            get
            {
                return m_lngFKDepartment;
            }
            set
            {
                m_lngFKDepartment = value;
            }
        }

        private int m_lngFKEmployeeAdditionDeductionPreviousYear;
        public int lngFKEmployeeAdditionDeductionPreviousYear
        {
            get
            {
                return m_lngFKEmployeeAdditionDeductionPreviousYear;
            }
            set
            {
                m_lngFKEmployeeAdditionDeductionPreviousYear = value;
            }
        }

        /// <summary>
        /// Each numeric and bool assignment repeats its type's default, so the lines that have an
        /// effect are the empty string and the start date.
        /// </summary>
        public EmployeeAdditionDeduction()
        {
            lngPKEmployeeAdditionDeduction = 0;
            lngFKAdditionDeduction = 0;
            lngFKEmployee = 0;
            blnHours = false;
            dblValue = 0;
            dblLoanAmount = 0;
            dblBFLoanAmount = 0;
            dblLoanDeduction = 0;
            dblBFLoanDeduction = 0;
            // Copies a shared default from another namespace instead of leaving DateTime's own
            // default, so a new instance reports that constant's value. A change to the constant
            // changes every instance built afterwards.
            dtmRBStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKLUPaymentMethod = 0;
            lngFKBankAccount = 0;
            blnCISDedn = false;
            strPayandBillRef = "";
            blnUmbrellaExp = false;
            dblRate = 0;
            lngFKGeneralLedger = 0;
            lngFKDepartment = 0;
            lngFKEmployeeAdditionDeductionPreviousYear = 0;
        }
    }
}
