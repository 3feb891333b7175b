/*
 * Carries the values for one previous-employment entry as a mutable object with public get and set
 * on every property. The constructor fills all nineteen properties with fixed defaults: zero,
 * false, an empty string, or a shared date constant. It does no checking, so any rules on the
 * values belong to the code that sets them.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class PreviousEmployment
    {
		#region Properties
		public int lngPKPreviousEmployment { get; set; }
		public int lngFKEmployee { get; set; }
		public int lngFKTaxDistrict { get; set; }
		public DateTime dtmDateLeft { get; set; }
		public string strTaxCode { get; set; }
		public bool blnCumulativeTaxBasis { get; set; }
		public bool blnStudentLoan { get; set; }
		public string strP453CorrelationID { get; set; }
		public string strP453Status { get; set; }
		public bool blnPrinted { get; set; }
		public string strTaxRef { get; set; }
		public string strEOYP45Part3Error { get; set; }
		public int lngLastPayPeriod { get; set; }
		public bool blnWeekly { get; set; }
		public double dblP11Tax { get; set; }
		public bool blnNoPayUntilApril { get; set; }
		public double dblP45Tax { get; set; }
		public double dblP45GP { get; set; }
		public int lngFKPreviousEmploymentPreviousYear { get; set; }
		#endregion
        
        #region Constructors
        public PreviousEmployment()
        {
            //set property defaults
            this.lngPKPreviousEmployment = 0;
            this.lngFKEmployee = 0;
            this.lngFKTaxDistrict = 0;
            // dtmDateLeft starts at the shared clsDefaultColumnValues date, so an unset date is
            // one equal to that constant.
            this.dtmDateLeft = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Text members start as empty strings rather than null, so a fresh instance can be
            // read without null checks until a caller assigns null.
            this.strTaxCode = "";
            this.blnCumulativeTaxBasis = false;
            this.blnStudentLoan = false;
            this.strP453CorrelationID = "";
            this.strP453Status = "";
            this.blnPrinted = false;
            this.strTaxRef = "";
            this.strEOYP45Part3Error = "";
            this.lngLastPayPeriod = 0;
            this.blnWeekly = false;
            this.dblP11Tax = 0;
            this.blnNoPayUntilApril = false;
            // dblP45Tax, dblP45GP and dblP11Tax are independent values, and nothing here keeps
            // them consistent with each other.
            this.dblP45Tax = 0;
            this.dblP45GP = 0;
            this.lngFKPreviousEmploymentPreviousYear = 0;
		}
        #endregion
    }
}
