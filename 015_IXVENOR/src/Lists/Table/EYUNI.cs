/*
 * Carries one record of banded money amounts as doubles, along with int keys and a string strSCON,
 * each behind a public property that stores whatever it is given. The constructor zeroes every
 * amount and key and sets strSCON to an empty string. Nothing in the class computes or checks any
 * value.
 */
namespace IXVENOR.Lists.Table
{
    public class EYUNI
    {

        #region Fields
        private int lngPKEYUNI_Value;
        private int lngFKEYU_Value;
        private int lngFKLUNICode_Value;
        private double dblUptoLEL_Value;
        private double dblLELtoPT_Value;
        /// <summary>
        /// dblPTtoUAP and dblUAPtoUEL are held apart from dblPTtoUEL, and nothing keeps them in
        /// step. Setting dblPTtoUAP to 100 and dblUAPtoUEL to 50 leaves dblPTtoUEL at 0.0 on a new
        /// instance, not 150, so a caller that needs the combined figure must set it too.
        /// </summary>
        private double dblPTtoUAP_Value;
        private double dblUAPtoUEL_Value;
        /// <summary>
        /// dblEmployeeNI and dblEmployerNI are separate amounts with no total kept here. As doubles
        /// they can hold fractional or negative values, and no rounding is applied.
        /// </summary>
        private double dblEmployeeNI_Value;
        private double dblEmployerNI_Value;
        private string strSCON_Value;
        private double dblGrossEarningsForNICs_Value;
        private double dblPTtoUEL_Value;
        /// <summary>
        /// lngFKEYUNIPreviousYear is an int like the other keys and has no link to lngPKEYUNI
        /// inside the class; it stays 0 until a caller sets it.
        /// </summary>
        private int lngFKEYUNIPreviousYear_Value;
        #endregion
        #region Public Properties

        public int lngPKEYUNI
        {
            get { return lngPKEYUNI_Value; }
            set { lngPKEYUNI_Value = value; }
        }
        /// <summary>
        /// FK: Employee Yearly Update
        /// </summary>
        /// <value>The lng FK E yu.</value>
        public int lngFKEYU
        {
            get { return lngFKEYU_Value; }
            set { lngFKEYU_Value = value; }
        }
        /// <summary>
        /// FK: LU NI codes
        /// </summary>
        /// <value>The lng FK LU n I code.</value>
        public int lngFKLUNICode
        {
            get { return lngFKLUNICode_Value; }
            set { lngFKLUNICode_Value = value; }
        }
        public double dblUptoLEL
        {
            get { return dblUptoLEL_Value; }
            set { dblUptoLEL_Value = value; }
        }
        public double dblLELtoPT
        {
            get { return dblLELtoPT_Value; }
            set { dblLELtoPT_Value = value; }
        }
        public double dblPTtoUAP
        {
            get { return dblPTtoUAP_Value; }
            set { dblPTtoUAP_Value = value; }
        }
        public double dblUAPtoUEL
        {
            get { return dblUAPtoUEL_Value; }
            set { dblUAPtoUEL_Value = value; }
        }
        public double dblEmployeeNI
        {
            get { return dblEmployeeNI_Value; }
            set { dblEmployeeNI_Value = value; }
        }
        public double dblEmployerNI
        {
            get { return dblEmployerNI_Value; }
            set { dblEmployerNI_Value = value; }
        }
        public string strSCON
        {
            get { return strSCON_Value; }
            set { strSCON_Value = value; }
        }
        public double dblGrossEarningsForNICs
        {
            get { return dblGrossEarningsForNICs_Value; }
            set { dblGrossEarningsForNICs_Value = value; }
        }
        public double dblPTtoUEL
        {
            get { return dblPTtoUEL_Value; }
            set { dblPTtoUEL_Value = value; }
        }
        /// <summary>
        /// FK: EYU NI
        /// </summary>
        /// <value>The lng FK E yu NI previous year.</value>
        public int lngFKEYUNIPreviousYear
        {
            get { return lngFKEYUNIPreviousYear_Value; }
            set { lngFKEYUNIPreviousYear_Value = value; }
        }
        #endregion
        #region Constructor
        /// <summary>
        /// Only strSCON truly depends on this constructor, since without it the string would be
        /// null; the numeric assignments repeat the defaults C# already gives.
        /// </summary>
        public EYUNI()
        {


            lngPKEYUNI = 0;
            lngFKEYU = 0;
            lngFKLUNICode = 0;
            dblUptoLEL = 0.0;
            dblLELtoPT = 0.0;
            dblPTtoUAP = 0.0;
            dblUAPtoUEL = 0.0;
            dblEmployeeNI = 0.0;
            dblEmployerNI = 0.0;
            strSCON = "";
            dblGrossEarningsForNICs = 0.0;
            dblPTtoUEL = 0.0;
            lngFKEYUNIPreviousYear = 0;

        }
        #endregion
    }
}
