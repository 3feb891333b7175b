/*
 * Holds one declaration record for an employee: four flags, a class number, text fields for an
 * identifier, status and error, plus printed and loan flags, all behind pass-through properties.
 * The constructor sets flags to false, numbers to zero and the three strings to empty text. A new
 * object can therefore be read without null checks until a caller assigns null.
 */
namespace IXVENOR.Lists.Table
{
    public class P46Declaration
    {
        #region Declarations

        private int _lngPKP46Declaration;
        private int _lngFKEmployee;
        /// <summary>
        /// The four declaration flags are independent booleans. Nothing here makes them mutually
        /// exclusive or requires any of them to be set.
        /// </summary>
        private bool _blnDeclaration1;
        private bool _blnDeclaration2;
        private bool _blnDeclaration3;
        /// <summary>
        /// A plain int with no range check, so any integer is accepted and zero is what a new
        /// record holds.
        /// </summary>
        private int _lngP46Class;
        /// <summary>
        /// These strings start as empty text, but the setters accept null, so code reading them
        /// after outside assignment should still allow for null.
        /// </summary>
        private string _strP46CorrelationID;
        private string _strP46Status;
        private bool _blnPrinted;
        /// <summary>
        /// Error text is kept apart from the status. Setting one does not clear or change the
        /// other.
        /// </summary>
        private string _strP46Error;
        private bool _blnSLoan;
        /// <summary>
        /// Backing field for the all-capitals property BLNDECLARATION4. Code that finds properties
        /// by exact, case-sensitive name must use that spelling, not blnDeclaration4.
        /// </summary>
        private bool _blnDeclaration4;
        private int _lngFKP46DeclarationPreviousYear;

        #endregion

        #region Properties

        public int lngPKP46Declaration
        {
            get { return _lngPKP46Declaration; }
            set { _lngPKP46Declaration = value; }
        }

        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public bool blnDeclaration1
        {
            get { return _blnDeclaration1; }
            set { _blnDeclaration1 = value; }
        }

        public bool blnDeclaration2
        {
            get { return _blnDeclaration2; }
            set { _blnDeclaration2 = value; }
        }

        public bool blnDeclaration3
        {
            get { return _blnDeclaration3; }
            set { _blnDeclaration3 = value; }
        }

        public int lngP46Class
        {
            get { return _lngP46Class; }
            set { _lngP46Class = value; }
        }

        public string strP46CorrelationID
        {
            get { return _strP46CorrelationID; }
            set { _strP46CorrelationID = value; }
        }

        public string strP46Status
        {
            get { return _strP46Status; }
            set { _strP46Status = value; }
        }

        public bool blnPrinted
        {
            get { return _blnPrinted; }
            set { _blnPrinted = value; }
        }

        public string strP46Error
        {
            get { return _strP46Error; }
            set { _strP46Error = value; }
        }

        public bool blnSLoan
        {
            get { return _blnSLoan; }
            set { _blnSLoan = value; }
        }

        public bool BLNDECLARATION4
        {
            get { return _blnDeclaration4; }
            set { _blnDeclaration4 = value; }
        }

        public int lngFKP46DeclarationPreviousYear
        {
            get { return _lngFKP46DeclarationPreviousYear; }
            set { _lngFKP46DeclarationPreviousYear = value; }
        }

        #endregion

        #region Create Table

        public P46Declaration()
        {
            //------------------------ RECORD IDENTIFIERS ------------------------
            lngPKP46Declaration = 0;
            lngFKEmployee = 0;

            //------------------------ P46 DATA ------------------------
            blnDeclaration1 = false;
            blnDeclaration2 = false;
            blnDeclaration3 = false;
            lngP46Class = 0;
            strP46CorrelationID = "";
            strP46Status = "";
            blnPrinted = false;
            strP46Error = "";
            blnSLoan = false;
            // Set through the upper-case property name, which writes the same _blnDeclaration4
            // field as the other flags' pattern would.
            BLNDECLARATION4 = false;

            //------------------------ SUBMITS ONLY
            lngFKP46DeclarationPreviousYear = 0;

        }

        #endregion
    }
}
