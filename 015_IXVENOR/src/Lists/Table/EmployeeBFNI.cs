namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// SCON: Student Loans
    /// LU NI CODE: Link to Last Years LU NI Codes
    /// BFNI: Employee Brought Forward
    /// </summary>
    public class EmployeeBFNI
    {

        #region Fields
        /// <summary>
        /// Zero until a key is given; the constructor sets no other value.
        /// </summary>
        private int lngPKEmployeeBFNI_Value;
        private int lngFKEmployee_Value;
        /// <summary>
        /// The NI code key points to last year's NI codes, so it must not be matched against the
        /// current year's code list.
        /// </summary>
        private int lngFKLUNICode_Value;
        /// <summary>
        /// Gross, employee, employer and total NI are set one by one; nothing here makes dblNITotal
        /// equal dblNIEe plus dblNIEr, for example 100.00 and 120.00 giving 220.00, so callers must
        /// keep them in step.
        /// </summary>
        private double dblNIGross_Value;
        private double dblNIEe_Value;
        private double dblNIEr_Value;
        private double dblNITotal_Value;
        private double dblNIEeRebate_Value;
        private double dblNIErRebate_Value;
        private double dblNIEarnings_Value;
        /// <summary>
        /// The band fields hold earnings split at thresholds under more than one naming, ET, EeT
        /// and ErT, PriT and SecT, and UAP, so a given NI category may fill only some of them;
        /// unused bands stay at zero.
        /// </summary>
        private double dblLELToETEarnings_Value;
        private double dblETToUELEarnings_Value;
        private double dblAboveUEL_Value;
        private double dblUpToLELEarnings_Value;
        private double dblLELToEeTEarnings_Value;
        private double dblEeTToErTEarnings_Value;
        private double dblErTToUELEarnings_Value;
        /// <summary>
        /// Zero is only a starting value and not a valid place in the fixed order of the NI codes;
        /// a row must have this set before it is used to pick its NI category.
        /// </summary>
        private int lngNICodeOrder_Value;
        private double dblET2UAP_Value;
        private double dblUAP2UEL_Value;
        /// <summary>
        /// LELToSecT, SecTToPriT and PriTToUAP split earnings one way, while LELToPriT, PriTToSecT
        /// and SecTToUAP split them the other way; which set applies depends on which threshold is
        /// lower.
        /// </summary>
        private double dblLELToSecTEarnings_Value;
        private double dblSecTToPriTEarnings_Value;
        private double dblPriTToUAPEarnings_Value;
        private double dblLELToPriTEarnings_Value;
        private double dblPriTToSecTEarnings_Value;
        private double dblSecTToUAPEarnings_Value;
        /// <summary>
        /// SecTToUEL runs over the whole band from the secondary threshold to the UEL, so it
        /// overlaps SecTToUAP and should not be added to it.
        /// </summary>
        private double dblSecTToUELEarnings_Value;
        private int lngFKEmployeeBFNIPreviousYear_Value;
        #endregion

        #region Public Properties

        public int lngPKEmployeeBFNI
        {
            get { return lngPKEmployeeBFNI_Value; }
            set { lngPKEmployeeBFNI_Value = value; }
        }
        /// <summary>
        /// FK: Employee
        /// </summary>
        /// <value>The employee LNG.</value>
        public int lngFKEmployee
        {
            get { return lngFKEmployee_Value; }
            set { lngFKEmployee_Value = value; }
        }
        /// <summary>
        /// FK: LU NI Codes (from last year)
        /// </summary>
        /// <value>The lng FK LU n I code.</value>
        public int lngFKLUNICode
        {
            get { return lngFKLUNICode_Value; }
            set { lngFKLUNICode_Value = value; }
        }
        public double dblNIGross
        {
            get { return dblNIGross_Value; }
            set { dblNIGross_Value = value; }
        }
        public double dblNIEe
        {
            get { return dblNIEe_Value; }
            set { dblNIEe_Value = value; }
        }
        public double dblNIEr
        {
            get { return dblNIEr_Value; }
            set { dblNIEr_Value = value; }
        }
        public double dblNITotal
        {
            get { return dblNITotal_Value; }
            set { dblNITotal_Value = value; }
        }
        public double dblNIEeRebate
        {
            get { return dblNIEeRebate_Value; }
            set { dblNIEeRebate_Value = value; }
        }
        public double dblNIErRebate
        {
            get { return dblNIErRebate_Value; }
            set { dblNIErRebate_Value = value; }
        }
        public double dblNIEarnings
        {
            get { return dblNIEarnings_Value; }
            set { dblNIEarnings_Value = value; }
        }
        public double dblLELToETEarnings
        {
            get { return dblLELToETEarnings_Value; }
            set { dblLELToETEarnings_Value = value; }
        }
        public double dblETToUELEarnings
        {
            get { return dblETToUELEarnings_Value; }
            set { dblETToUELEarnings_Value = value; }
        }
        /// <summary>
        /// Above UEL
        /// </summary>
        /// <value>The dbl above UEL.</value>
        public double dblAboveUEL
        {
            get { return dblAboveUEL_Value; }
            set { dblAboveUEL_Value = value; }
        }
        public double dblUpToLELEarnings
        {
            get { return dblUpToLELEarnings_Value; }
            set { dblUpToLELEarnings_Value = value; }
        }
        /// <summary>
        /// LELtoEeT Earnings/ T is the abreviation for the word Threshold
        /// </summary>
        /// <value>The dbl LE ltoE et earnings.</value>
        public double dblLELToEeTEarnings
        {
            get { return dblLELToEeTEarnings_Value; }
            set { dblLELToEeTEarnings_Value = value; }
        }
        /// <summary>
        /// EeTtoErT Earnings / T is the abreviation for the word Threshold
        /// </summary>
        /// <value>The dbl ee tto er t earnings.</value>
        public double dblEeTToErTEarnings
        {
            get { return dblEeTToErTEarnings_Value; }
            set { dblEeTToErTEarnings_Value = value; }
        }
        public double dblErTToUELEarnings
        {
            get { return dblErTToUELEarnings_Value; }
            set { dblErTToUELEarnings_Value = value; }
        }
        /// <summary>
        /// This number will be used to get the NI Code required for which type of NI category that is being processed for.
        /// This order is defined within the NI CODE as a fixed order.
        /// </summary>
        /// <value>The lng NI code order.</value>
        public int lngNICodeOrder
        {
            get { return lngNICodeOrder_Value; }
            set { lngNICodeOrder_Value = value; }
        }
        public double dblET2UAP
        {
            get { return dblET2UAP_Value; }
            set { dblET2UAP_Value = value; }
        }
        public double dblUAP2UEL
        {
            get { return dblUAP2UEL_Value; }
            set { dblUAP2UEL_Value = value; }
        }
        public double dblLELToSecTEarnings
        {
            get { return dblLELToSecTEarnings_Value; }
            set { dblLELToSecTEarnings_Value = value; }
        }
        public double dblSecTToPriTEarnings
        {
            get { return dblSecTToPriTEarnings_Value; }
            set { dblSecTToPriTEarnings_Value = value; }
        }
        public double dblPriTToUAPEarnings
        {
            get { return dblPriTToUAPEarnings_Value; }
            set { dblPriTToUAPEarnings_Value = value; }
        }
        public double dblLELToPriTEarnings
        {
            get { return dblLELToPriTEarnings_Value; }
            set { dblLELToPriTEarnings_Value = value; }
        }
        public double dblPriTToSecTEarnings
        {
            get { return dblPriTToSecTEarnings_Value; }
            set { dblPriTToSecTEarnings_Value = value; }
        }
        public double dblSecTToUAPEarnings
        {
            get { return dblSecTToUAPEarnings_Value; }
            set { dblSecTToUAPEarnings_Value = value; }
        }
        public double dblSecTToUELEarnings
        {
            get { return dblSecTToUELEarnings_Value; }
            set { dblSecTToUELEarnings_Value = value; }
        }
        /// <summary>
        /// FK: Employee BF NI
        /// </summary>
        /// <value>The lng FK employee BF NI previous year.</value>
        public int lngFKEmployeeBFNIPreviousYear
        {
            get { return lngFKEmployeeBFNIPreviousYear_Value; }
            set { lngFKEmployeeBFNIPreviousYear_Value = value; }
        }
        #endregion
        #region Constructor
        public EmployeeBFNI()
        {

            //FK: fields 
            lngPKEmployeeBFNI = 0;
            lngFKEmployee = 0;
            lngFKLUNICode = 0;
            //NI fields
            dblNIGross = 0.0;
            dblNIEe = 0.0;
            dblNIEr = 0.0;
            dblNITotal = 0.0;
            dblNIEeRebate = 0.0;
            dblNIErRebate = 0.0;
            dblNIEarnings = 0.0;
            //System fields
            dblLELToETEarnings = 0.0;
            dblETToUELEarnings = 0.0;
            dblAboveUEL = 0.0;
            dblUpToLELEarnings = 0.0;
            dblLELToEeTEarnings = 0.0;
            dblEeTToErTEarnings = 0.0;
            dblErTToUELEarnings = 0.0;
            lngNICodeOrder = 0;
            dblET2UAP = 0.0;
            dblUAP2UEL = 0.0;
            dblLELToSecTEarnings = 0.0;
            dblSecTToPriTEarnings = 0.0;
            dblPriTToUAPEarnings = 0.0;
            dblLELToPriTEarnings = 0.0;
            dblPriTToSecTEarnings = 0.0;
            dblSecTToUAPEarnings = 0.0;
            dblSecTToUELEarnings = 0.0;
            // To store the last years Employee BF NI Reference
            lngFKEmployeeBFNIPreviousYear = 0;

        }
        #endregion
    }
}
