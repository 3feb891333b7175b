using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsBeneficiaryType business logic layer
	/// </summary>
	public class clsBeneficiaryTypeValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateBeneficiaryType(IXVENOR.Datasets.Standard.dstBeneficiaryType.tblBeneficiaryTypeRow vdrBeneficiaryType, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and adds nothing to
			// the list.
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
		public bool ValidateBeneficiaryType(IXVENOR.Lists.Table.BeneficiaryType vobjBeneficiaryType, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// Passes only when the list is empty on entry; one earlier message is enough to
				// fail. This method adds none, and a null list throws on Count.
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
