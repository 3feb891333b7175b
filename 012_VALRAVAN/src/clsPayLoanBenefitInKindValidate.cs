using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsPayLoanBenefitInKind business logic layer
	/// </summary>
	public class clsPayLoanBenefitInKindValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidatePayLoanBenefitInKind(IXVENOR.Datasets.Standard.dstPayLoanBenefitInKind.tblPayLoanBenefitInKindRow vdrPayLoanBenefitInKind, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and leaves the
			// message list as it was passed in.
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
		public bool ValidatePayLoanBenefitInKind(IXVENOR.Lists.Table.PayLoanBenefitInKind vobjPayLoanBenefitInKind, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// Returns false only when earlier checks already reported messages; the object
				// itself is never read, and a null list throws from Count, which the catch blocks
				// rethrow.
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
