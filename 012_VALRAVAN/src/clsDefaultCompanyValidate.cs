using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsDefaultCompany business logic layer
	/// </summary>
	public class clsDefaultCompanyValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateDefaultCompany(IXVENOR.Datasets.Standard.dstDefaultCompany.tblDefaultCompanyRow vdrDefaultCompany, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and adds no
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
		public bool ValidateDefaultCompany(IXVENOR.Lists.Table.DefaultCompany vobjDefaultCompany, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// An empty list gives true and any existing message gives false; nothing is added
				// to the list. A null list throws on Count and the exception is rethrown.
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
