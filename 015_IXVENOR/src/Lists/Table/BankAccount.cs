/*
 * Holds one bank account record as a mutable object of paired fields and pass-through properties;
 * the constructor sets the two keys and previous-year value to zero, the four strings to empty and
 * the flag to false.
 */
namespace IXVENOR.Lists.Table
{
    #region Using directives

    using GalneRen.Generic.Constants;

    #endregion using directives

    public class BankAccount
    {
        /// <summary>
        /// Three int fields sit behind properties prefixed lng; each accepts any Int32 unchanged
        /// and starts at 0.
        /// </summary>
        private int intPKBankAccount;
        private int intFKLUBank;
        private string bankAccountNo;
        private string bankAccountName;
        private string bSocRollNo;
        private string bobsAutopayNo;
        /// <summary>
        /// blank is a plain flag with no behaviour attached in this class.
        /// </summary>
        private bool blank;
        private int intFKBankAccountPreviousYear;

        public int lngPKBankAccount
        {
            get { return this.intPKBankAccount; }
            set { this.intPKBankAccount = value; }
        }

        public int lngFKLUBank
        {
            get { return this.intFKLUBank; }
            set { this.intFKLUBank = value; }
        }

        public string strBankAccountNo
        {
            get { return this.bankAccountNo; }
            set { this.bankAccountNo = value; }
        }

        public string strBankAccountName
        {
            get { return this.bankAccountName; }
            set { this.bankAccountName = value; }
        }

        public string strBSocRollNo
        {
            get { return this.bSocRollNo; }
            set { this.bSocRollNo = value; }
        }

        public string strBOBSAutopayNo
        {
            get { return this.bobsAutopayNo; }
            set { this.bobsAutopayNo = value; }
        }

        public bool blnBlank
        {
            get { return this.blank; }
            set { this.blank = value; }
        }

        public int lngFKBankAccountPreviousYear
        {
            get { return this.intFKBankAccountPreviousYear; }
            set { this.intFKBankAccountPreviousYear = value; }
        }

        /// <summary>
        /// The default constructor to initialise the object
        /// </summary>
        public BankAccount()
        {
            this.lngPKBankAccount = 0;
            this.lngFKLUBank = 0;
            // Empty strings replace the null C# default, so reading an account number or name from
            // a fresh instance never yields null unless a caller later assigns null.
            this.strBankAccountNo = "";
            this.strBankAccountName = "";
            this.strBSocRollNo = "";
            this.strBOBSAutopayNo = "";
            this.blnBlank = false;
            this.lngFKBankAccountPreviousYear = 0;
        }
    }
}
