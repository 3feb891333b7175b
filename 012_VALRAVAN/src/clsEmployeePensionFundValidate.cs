using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsEmployeePensionFund business logic layer
	/// </summary>
	public class clsEmployeePensionFundValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateEmployeePensionFund(IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and leaves the
			// message list unchanged.
			bool blnResult = true; 
			try
			{

			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				blnResult = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnResult = false;
				throw ex;
			}
			return blnResult;
		}
		

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateEmployeePensionFund(IXVENOR.Lists.Table.EmployeePensionFund vobjEmployeePensionFund, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// Fails only when earlier checks already reported messages; the object is ignored
				// and the list is never added to. Passing a null list throws from Count, and the
				// exception is rethrown.
				if(rlsBLLMessage.Count > 0) blnResult = false;
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				blnResult = false;
				throw ex;
			}
			catch (Exception ex)
			{
				blnResult = false;
				throw ex;
			}
			return blnResult;
		}
		

		
	}
}
