/*
 * Declares a settable data shape in the web API namespace with no logic or validation: four
 * boolean flags, decimal amount, loan, grossed-up, hours and rate figures, two integer state
 * numbers, integer and long keys, and a name string.
 */
namespace VALRAVAN.Classes.WebAPI.Standard
{
	public class PayAdditionDeduction
    {

        public bool blnCISDedn { get; set; }
		
        public bool blnHours { get; set; }
		
        public bool blnSalaryExchange { get; set; }
		
        public bool blnUmbrellaExp { get; set; }
		
		public decimal decAmount { get; set; }
		
		public decimal decBFLoanAmount { get; set; }
		
		public decimal decBFLoanDeduction { get; set; }
		
		public decimal decGrossedUpAmount { get; set; }
		
		public decimal decNumberOfHours { get; set; }
		
		public decimal decRate { get; set; }
		
		public int lngenmRowState { get; set; }
		
		public int lngenmRowSyncState { get; set; }
		
		public int lngFKPay { get; set; }
		
		public int lngWFKAdditionDeduction { get; set; }
		
		public int lngWFKDepartment { get; set; }
		
		public long lngWFKPay { get; set; }
		
		public long lngWPKPayAdditionDeduction { get; set; }
		
		public string StrVarName { get; set; }
		
	}//eoc
}//eon
