/*
 * Bundles one Pay record with lists of its related child records of each kind, alongside a result
 * type that holds a single clsResult. Members are public fields with no initializers, so each list
 * is null until a caller assigns it.
 */
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.Complex
{
	public class PayComplete
	{
		public VALRAVAN.Classes.WebAPI.Standard.Pay Pay;
		public List<VALRAVAN.Classes.WebAPI.Standard.PayAdditionDeduction> PayAdditionDeductions;
		public List<VALRAVAN.Classes.WebAPI.Standard.PayAEO> PayAEOs;
		public List<VALRAVAN.Classes.WebAPI.Standard.PayHoliday> PayHolidays;
		public List<VALRAVAN.Classes.WebAPI.Standard.PayNI> PayNIs;
		public List<VALRAVAN.Classes.WebAPI.Standard.PayPensionFund> PayPensionFunds;
		public List<VALRAVAN.Classes.WebAPI.Standard.PaySAP> PaySAPs;
		public List<VALRAVAN.Classes.WebAPI.Standard.PaySharedPL> PaySharedPLs;
		public List<VALRAVAN.Classes.WebAPI.Standard.PaySick> PaySicks;
		public List<VALRAVAN.Classes.WebAPI.Standard.PaySMP> PaySMPs;
		public List<VALRAVAN.Classes.WebAPI.Standard.PaySPP> PaySPPs;
	}
	public class PayCompleteResult
	{
		/// <summary>
		/// Shares the name Pay with the request's field but holds a clsResult, not a Pay record.
		/// </summary>
		public VALRAVAN.Classes.WebAPI.Responses.clsResult Pay;
	}
}
