using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsDatabaseEmailMessage business logic layer
	/// </summary>
	public class clsDatabaseEmailMessageValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateDatabaseEmailMessage(IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageRow vdrDatabaseEmailMessage, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and leaves the
			// message list untouched.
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
		public bool ValidateDatabaseEmailMessage(IXVENOR.Lists.Table.DatabaseEmailMessage vobjDatabaseEmailMessage, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// Returns false only when the list already holds messages from earlier checks; the
				// object is never read. A null list makes Count throw, and the catch blocks
				// rethrow it.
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
