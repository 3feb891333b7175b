using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsCredential business logic layer
	/// </summary>
	public class clsCredentialValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateCredential(IXVENOR.Datasets.Standard.dstCredential.tblCredentialRow vdrCredential, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and never adds
			// messages.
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
		public bool ValidateCredential(IXVENOR.Lists.Table.Credential vobjCredential, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// The object is not inspected; the result is false only if earlier checks left
				// messages in the list. The list is not modified, and a null list throws.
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
