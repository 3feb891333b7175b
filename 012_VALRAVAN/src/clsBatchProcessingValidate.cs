using System;
namespace VALRAVAN
{
	/// <summary>
	/// This validation class is responsible for dealing with validation requests for the clsBatchProcessing business logic layer
	/// </summary>
	public class clsBatchProcessingValidate
	{

		/// <returns>A boolean value that is true if everything is validated, and false otherwise.</returns>
		public bool ValidateBatchProcessing(IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingRow vdrBatchProcessing, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			// The try block is empty, so this row overload always returns true and reports no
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
		public bool ValidateBatchProcessing(IXVENOR.Lists.Table.BatchProcessing vobjBatchProcessing, ref System.Collections.Generic.List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnResult = true; 
			try
			{
				// The result reflects only earlier messages: an empty list gives true, a non-empty
				// one gives false. The object is unused, and a null list throws from Count.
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
