/*
 * Holds one payslip's deduction lines as mutable properties: user, pay, employee and a pay number,
 * then exactly seven fixed slots, each made of a description, an admin-charge flag and an amount,
 * plus a remaining-deductions total and a company margin. Every property is a direct get and set
 * over its field, so the class neither sums, orders nor validates the slots. A new instance has
 * all amounts at 0, all flags false and all descriptions empty, which reads the same as seven
 * unused slots.
 */
namespace IXVENOR.Lists.Table
{
    public class TempPayslipDeductions
    {
        //Variables
        private int _lngPKTempPayslipDeductions = 0;
        private int _lngFKUser = 0;
        private int _lngFKPay = 0;
        /// <summary>
        /// The pay number is a plain int starting at 0, with no range check.
        /// </summary>
        private int _lngPayWM = 0;
        private int _lngFKEmployee = 0;
        /// <summary>
        /// This total is stored as set and is not computed from the seven slot amounts; if the
        /// slots change, a caller must update it separately.
        /// </summary>
        private double _dblRemainingDeductions = 0;
        /// <summary>
        /// The slots are numbered 1 to 7 and the class has room for exactly seven; nothing here
        /// handles an eighth line or moves lines between slots.
        /// </summary>
        private string _strDescription1 = "";
        /// <summary>
        /// Each admin-charge flag is independent of its amount, so a slot can be flagged with a 0
        /// amount or hold an amount while unflagged.
        /// </summary>
        private bool _blnAdminCharge1 = false;
        private double _dblAmount1 = 0;
        private string _strDescription2 = "";
        private bool _blnAdminCharge2 = false;
        private double _dblAmount2 = 0;
        private string _strDescription3 = "";
        private bool _blnAdminCharge3 = false;
        private double _dblAmount3 = 0;
        private string _strDescription4 = "";
        private bool _blnAdminCharge4 = false;
        private double _dblAmount4 = 0;
        private string _strDescription5 = "";
        private bool _blnAdminCharge5 = false;
        private double _dblAmount5 = 0;
        private string _strDescription6 = "";
        private bool _blnAdminCharge6 = false;
        private double _dblAmount6 = 0;
        private string _strDescription7 = "";
        private bool _blnAdminCharge7 = false;
        private double _dblAmount7 = 0;
        /// <summary>
        /// The margin is a separate double starting at 0 and is not derived from any slot or from
        /// the remaining total.
        /// </summary>
        private double _dblCompanyMargin = 0;

        #region PublicMethods
        /// <summary>
        /// The setters copy values straight into the fields, so negative amounts or null
        /// descriptions are kept as assigned.
        /// </summary>
        public int lngPKTempPayslipDeductions { get => _lngPKTempPayslipDeductions; set => _lngPKTempPayslipDeductions = value; }
        public int lngFKUser { get => _lngFKUser; set => _lngFKUser = value; }
        public int lngFKPay { get => _lngFKPay; set => _lngFKPay = value; }
        public int lngPayWM { get => _lngPayWM; set => _lngPayWM = value; }
        public int lngFKEmployee { get => _lngFKEmployee; set => _lngFKEmployee = value; }
        public double dblRemainingDeductions { get => _dblRemainingDeductions; set => _dblRemainingDeductions = value; }
        public string strDescription1 { get => _strDescription1; set => _strDescription1 = value; }
        public bool blnAdminCharge1 { get => _blnAdminCharge1; set => _blnAdminCharge1 = value; }
        public double dblAmount1 { get => _dblAmount1; set => _dblAmount1 = value; }
        public string strDescription2 { get => _strDescription2; set => _strDescription2 = value; }
        public bool blnAdminCharge2 { get => _blnAdminCharge2; set => _blnAdminCharge2 = value; }
        public double dblAmount2 { get => _dblAmount2; set => _dblAmount2 = value; }
        public string strDescription3 { get => _strDescription3; set => _strDescription3 = value; }
        public bool blnAdminCharge3 { get => _blnAdminCharge3; set => _blnAdminCharge3 = value; }
        public double dblAmount3 { get => _dblAmount3; set => _dblAmount3 = value; }
        public string strDescription4 { get => _strDescription4; set => _strDescription4 = value; }
        public bool blnAdminCharge4 { get => _blnAdminCharge4; set => _blnAdminCharge4 = value; }
        public double dblAmount4 { get => _dblAmount4; set => _dblAmount4 = value; }
        public string strDescription5 { get => _strDescription5; set => _strDescription5 = value; }
        public bool blnAdminCharge5 { get => _blnAdminCharge5; set => _blnAdminCharge5 = value; }
        public double dblAmount5 { get => _dblAmount5; set => _dblAmount5 = value; }
        public string strDescription6 { get => _strDescription6; set => _strDescription6 = value; }
        public bool blnAdminCharge6 { get => _blnAdminCharge6; set => _blnAdminCharge6 = value; }
        public double dblAmount6 { get => _dblAmount6; set => _dblAmount6 = value; }
        public string strDescription7 { get => _strDescription7; set => _strDescription7 = value; }
        public bool blnAdminCharge7 { get => _blnAdminCharge7; set => _blnAdminCharge7 = value; }
        public double dblAmount7 { get => _dblAmount7; set => _dblAmount7 = value; }
        public double dblCompanyMargin { get => _dblCompanyMargin; set => _dblCompanyMargin = value; }

        #endregion
    }
}
