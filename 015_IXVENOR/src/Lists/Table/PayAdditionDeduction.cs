/*
 * Holds one pay addition/deduction line as twenty-three private fields behind get/set properties
 * that do no checking. The fields are integer links such as lngFKPay and lngFKAdditionDeduction,
 * an hours flag with an hours count and a rate, several amount doubles, flags for invoice,
 * umbrella expense and salary exchange, and some text references. No property derives one value
 * from another: amounts, hours and rate are stored exactly as set, so any arithmetic between them
 * happens in calling code. The constructor sets every number to 0, every flag to false and every
 * string to an empty string.
 */
namespace IXVENOR.Lists.Table
{
    public class PayAdditionDeduction
    {
        private int intpkpayadditiondeduction;
        private int intfkpay;
        private int intfkadditiondeduction;
        /// <summary>
        /// blnhours is only a stored flag. Setting it does not change dblNumberOfHours, dblRate or
        /// dblAmount, and setting those does not change it.
        /// </summary>
        private bool blnhours;
        private double dblnumberofhours;
        private double dblrate;
        /// <summary>
        /// dblAmount is not computed from hours times rate here. Setting 7.5 hours at a rate of
        /// 10.0 leaves dblAmount at whatever was last assigned, which is 0 on a new object.
        /// </summary>
        private double dblamount;
        /// <summary>
        /// dblgrossedupamount is stored apart from dblamount, and the class keeps no link between
        /// the two values.
        /// </summary>
        private double dblgrossedupamount;
        private double dblbfloanamount;
        private double dblbfloandeduction;
        private int intfklupaymentmethod;
        private int intfkbankaccount;
        private bool blninvoice;
        private bool blncisdedn;
        private string strpayandbillref;
        private bool blnumbrellaexp;
        private int intinvoicenumber;
        private string strvarname;
        private int intfkgeneralledger;
        private int intfkdepartment;
        private bool blnsalaryexchange;
        private double dbloriginalratefovar;
        private string strid;

        public int lngPKPayAdditionDeduction
        {
            get { return intpkpayadditiondeduction; }
            set { intpkpayadditiondeduction = value; }
        }
        public int lngFKPay
        {
            get { return intfkpay; }
            set { intfkpay = value; }
        }
        public int lngFKAdditionDeduction
        {
            get { return intfkadditiondeduction; }
            set { intfkadditiondeduction = value; }
        }
        public bool blnHours
        {
            get { return blnhours; }
            set { blnhours = value; }
        }
        public double dblNumberOfHours
        {
            get { return dblnumberofhours; }
            set { dblnumberofhours = value; }
        }
        public double dblRate
        {
            get { return dblrate; }
            set { dblrate = value; }
        }
        public double dblAmount
        {
            get { return dblamount; }
            set { dblamount = value; }
        }
        public double dblGrossedUpAmount
        {
            get { return dblgrossedupamount; }
            set { dblgrossedupamount = value; }
        }
        public double dblBFLoanAmount
        {
            get { return dblbfloanamount; }
            set { dblbfloanamount = value; }
        }
        public double dblBFLoanDeduction
        {
            get { return dblbfloandeduction; }
            set { dblbfloandeduction = value; }
        }
        public int lngFKLUPaymentMethod
        {
            get { return intfklupaymentmethod; }
            set { intfklupaymentmethod = value; }
        }
        public int lngFKBankAccount
        {
            get { return intfkbankaccount; }
            set { intfkbankaccount = value; }
        }
        public bool blnInvoice
        {
            get { return blninvoice; }
            set { blninvoice = value; }
        }
        public bool blnCISDedn
        {
            get { return blncisdedn; }
            set { blncisdedn = value; }
        }
        public string strPayandBillRef
        {
            get { return strpayandbillref; }
            set { strpayandbillref = value; }
        }
        public bool blnUmbrellaExp
        {
            get { return blnumbrellaexp; }
            set { blnumbrellaexp = value; }
        }
        public int lngInvoiceNumber
        {
            get { return intinvoicenumber; }
            set { intinvoicenumber = value; }
        }
        public string strVarName
        {
            get { return strvarname; }
            set { strvarname = value; }
        }
        public int lngFKGeneralLedger
        {
            get { return intfkgeneralledger; }
            set { intfkgeneralledger = value; }
        }
        public int lngFKDepartment
        {
            get { return intfkdepartment; }
            set { intfkdepartment = value; }
        }
        public bool blnSalaryExchange
        {
            get { return blnsalaryexchange; }
            set { blnsalaryexchange = value; }
        }
        /// <summary>
        /// Exposes the field dbloriginalratefovar. The property and the field are spelled
        /// differently, which matters when searching the code for either one.
        /// </summary>
        public double dblOriginalRateForVar
        {
            get { return dbloriginalratefovar; }
            set { dbloriginalratefovar = value; }
        }
        /// <summary>
        /// strID is text, unlike the integer lngPKPayAdditionDeduction, and it starts as an empty
        /// string.
        /// </summary>
        public string strID
        {
            get { return strid; }
            set { strid = value; }
        }
        /// <summary>
        /// strPayandBillRef, strVarName and strID start as empty strings rather than null. The
        /// other twenty properties get 0 or false, matching their type defaults.
        /// </summary>
        public PayAdditionDeduction()
        {
            lngPKPayAdditionDeduction = 0;
            lngFKPay = 0;
            lngFKAdditionDeduction = 0;
            blnHours = false;
            dblNumberOfHours = 0;
            dblRate = 0;
            dblAmount = 0;
            dblGrossedUpAmount = 0;
            dblBFLoanAmount = 0;
            dblBFLoanDeduction = 0;
            lngFKLUPaymentMethod = 0;
            lngFKBankAccount = 0;
            blnInvoice = false;
            blnCISDedn = false;
            strPayandBillRef = "";
            blnUmbrellaExp = false;
            lngInvoiceNumber = 0;
            strVarName = "";
            lngFKGeneralLedger = 0;
            lngFKDepartment = 0;
            blnSalaryExchange = false;
            dblOriginalRateForVar = 0;
            strID = "";
        }
    }
}
