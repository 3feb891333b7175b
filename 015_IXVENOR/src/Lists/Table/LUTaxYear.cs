/*
 * Carries one tax year row as a plain mutable object. Each private field sits behind a get/set
 * property that does no checking, and a constructor sets the defaults.
 */
namespace IXVENOR.Lists.Table
{
    public class LUTaxYear
    {
        private int intpkluTaxYear;
        private int intsortorder;
        private bool blnmodifiable;
        private string strtaxyear;
        private int intfkluTaxYearpreviousyear;

        public int lngPKLUTaxYear
        {
            get { return intpkluTaxYear; }
            set { intpkluTaxYear = value; }
        }
        public int lngSortOrder
        {
            get { return intsortorder; }
            set { intsortorder = value; }
        }
        public bool blnModifiable
        {
            get { return blnmodifiable; }
            set { blnmodifiable = value; }
        }
        public string strTaxYear
        {
            get { return strtaxyear; }
            set { strtaxyear = value; }
        }
        public int lngFKLUTaxYearPreviousYear
        {
            get { return intfkluTaxYearpreviousyear; }
            set { intfkluTaxYearpreviousyear = value; }
        }
        /// <summary>
        /// strTaxYear starts as an empty string rather than null, so reading its Length is safe
        /// from a null check until a caller assigns null through the setter.
        /// </summary>
        public LUTaxYear()
        {
            lngPKLUTaxYear = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            strTaxYear = "";
            lngFKLUTaxYearPreviousYear = 0;
        }
    }
}
