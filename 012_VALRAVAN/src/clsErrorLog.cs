using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
	/// <summary>
	/// Business layer for error log records. Each operation creates its own DAL and validator
	/// objects, so an instance keeps no state between calls and can be reused.
	/// </summary>
	public class clsErrorLog
	{
		/// <summary>
		/// Resets the editable columns of a row to defaults: the configured default date, empty
		/// strings for the text columns and 0 for the error number. The primary key is not set
		/// here, so SaveRow decides insert or update from whatever key the row already has.
		/// </summary>
		public bool SetRowDefaults(ref dstErrorLog.tblErrorLogRow rdrErrorLog)
		{
			var bln_Success = true;

			try
			{
				rdrErrorLog.dtmErrorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
				rdrErrorLog.strUserName = "";
				rdrErrorLog.lngErrorNumber = 0;
				rdrErrorLog.strErrorDescription = "";
				rdrErrorLog.strErrorSource = "";
			}
			catch (SqlException ex)
			{
				// The flag is set before the rethrow. Because the exception always propagates,
				// callers never receive false from this path.
				bln_Success = false;
				// The rethrow reaches callers as an exception, not as a false return value. A
				// caller that checks only the returned bool must also catch.
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#region SELECT

		/// <summary>
		/// Loads the record with key vintPK into the supplied typed table. The return value is the
		/// DAL result.
		/// </summary>
		public bool GetErrorLogRow(int vintPK, ref dstErrorLog.tblErrorLogDataTable rdtErrorLog)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.SelectRow(vintPK, ref rdtErrorLog);
			}
			catch (SqlException ex)
			{
				// On any exception the flag is cleared, but the method still exits by rethrowing,
				// so false is returned only when the DAL itself reports failure.
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Same lookup as the DataTable overload, but the result goes into a list of ErrorLog
		/// objects.
		/// </summary>
		public bool GetErrorLogRow(int vintPK, ref List<ErrorLog> rlsErrorLog)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.SelectRow(vintPK, ref rlsErrorLog);
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Loads every error log record into the supplied typed table.
		/// </summary>
		public bool GetErrorLogRows(ref dstErrorLog.tblErrorLogDataTable rdtErrorLog)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.SelectRows(ref rdtErrorLog);
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Loads every error log record into the supplied list of ErrorLog objects.
		/// </summary>
		public bool GetErrorLogRows(ref List<ErrorLog> rlsErrorLog)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.SelectRows(ref rlsErrorLog);
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#endregion

		#region DELETE

		/// <summary>
		/// Deletes the record with key vintPK. No validation is done before the DAL call.
		/// </summary>
		public bool DeleteErrorLogRow(int vintPK)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.DeleteRow(vintPK);
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Deletes every error log record through the DAL, with no filter and no validation step.
		/// </summary>
		public bool DeleteErrorLogRows()
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();

			try
			{
				bln_Success = ocls_DALErrorLog.DeleteRows();
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#endregion

		#region INSERT

		/// <summary>
		/// Inserts a row into the database and validates the information that is to be stored based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to store into database</param>
		/// <param name="rintPKRowJustInserted">The primary key of the row in the database that has been newly stored</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of inserted row success
		/// </returns>
		public bool InsertRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				// Validation runs before any database call. When it fails, the messages are left
				// in rlsBLLMessage, nothing is written, rintPKRowJustInserted keeps its incoming
				// value and the method returns false.
				if (ocls_ErrorLogValidate.ValidateErrorLog(vdrErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.InsertRow(vdrErrorLog, ref rintPKRowJustInserted);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				// Exceptions from validation or from the insert propagate to the caller. A false
				// return means only a failed validation or a DAL-reported failure.
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Inserts a row into the database and validates the information that is to be stored based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to store into database</param>
		/// <param name="rintPKRowJustInserted">The primary key of the row in the database that has been newly stored</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of inserted row success
		/// </returns>
		public bool InsertRow(
			ErrorLog vobjErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				if (ocls_ErrorLogValidate.ValidateErrorLog(vobjErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.InsertRow(vobjErrorLog, ref rintPKRowJustInserted);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Inserts a row into the database and validates the information that is to be stored based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to store into database</param>
		/// <param name="rintPKRowJustInserted">The primary key of the row in the database that has been newly stored</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of inserted row success
		/// </returns>
		public bool InsertRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				// The row is validated before the insert joins the caller's transaction. A
				// validation failure returns false without touching rcnn or rtrn, so the caller
				// decides whether to roll back.
				if (ocls_ErrorLogValidate.ValidateErrorLog(vdrErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.InsertRow(vdrErrorLog, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				// Exceptions propagate to the caller, who owns rcnn and rtrn and is responsible
				// for ending the transaction.
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Inserts a row into the database and validates the information that is to be stored based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to store into database</param>
		/// <param name="rintPKRowJustInserted">The primary key of the row in the database that has been newly stored</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of inserted row success
		/// </returns>
		public bool InsertRow(
			ErrorLog vobjErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				// Validation comes first. When it fails, no statement is sent on the caller's
				// transaction, and false is returned with the messages in rlsBLLMessage.
				if (ocls_ErrorLogValidate.ValidateErrorLog(vobjErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.InsertRow(vobjErrorLog, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#endregion

		#region UPDATE

		/// <summary>
		/// Updates a row in the database and validates the information that is to be updated based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to update in database</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of updated row success
		/// </returns>
		public bool UpdateRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				// The update is sent only when validation passes. Otherwise the method returns
				// false and rlsBLLMessage holds the reasons.
				if (ocls_ErrorLogValidate.ValidateErrorLog(vdrErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.UpdateRow(vdrErrorLog);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Updates a row in the database and validates the information that is to be updated based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to update in database</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of updated row success
		/// </returns>
		public bool UpdateRow(
			ErrorLog vobjErrorLog,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				if (ocls_ErrorLogValidate.ValidateErrorLog(vobjErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.UpdateRow(vobjErrorLog);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Updates a row in the database and validates the information that is to be updated based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to update in database</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of updated row success
		/// </returns>
		public bool UpdateRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				// The row is validated before it is written on the caller's connection and
				// transaction. A failed validation returns false and leaves the transaction
				// untouched.
				if (ocls_ErrorLogValidate.ValidateErrorLog(vdrErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.UpdateRow(vdrErrorLog, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// Updates a row in the database and validates the information that is to be updated based on datatype restrictions and mandatory values
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to update in database</param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of updated row success
		/// </returns>
		public bool UpdateRow(
			ErrorLog vobjErrorLog,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			var ocls_DALErrorLog = new clsDALErrorLog();
			var ocls_ErrorLogValidate = new clsErrorLogValidate();

			try
			{
				if (ocls_ErrorLogValidate.ValidateErrorLog(vobjErrorLog, ref rlsBLLMessage))
				{
					bln_Success = ocls_DALErrorLog.UpdateRow(vobjErrorLog, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = false;
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#endregion

		#region SAVE

		/// <summary>
		/// If the primary key of the datarow is greater than 0 the row will be updated in the database
		/// Otherwise the row will be stored in the database
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to store/update into database</param>
		/// <param name="rintPKRowJustInserted">
		/// If a row is to be inserted, the primary key of the form 
		/// that has been newly stored
		/// </param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of row insert/update success
		/// </returns>
		public bool SaveRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			try
			{
				// Updates when the key is greater than 0. A key of 0 or any negative value inserts
				// instead. A new row must therefore keep a non-positive key until the insert
				// assigns one, or the row would be sent to UpdateRow and insert nothing.
				if (vdrErrorLog.lngPKErrorLog > 0)
				{
					bln_Success = UpdateRow(vdrErrorLog, ref rlsBLLMessage);
				}
				else
				{
					bln_Success = InsertRow(vdrErrorLog, ref rintPKRowJustInserted, ref rlsBLLMessage);
				}
			}
			catch (SqlException ex)
			{
				// Exceptions raised inside UpdateRow or InsertRow are caught and rethrown again
				// here, so they still reach the caller of SaveRow.
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// If the primary key of the datarow is greater than 0 the row will be updated in the database
		/// Otherwise the row will be stored in the database
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to store/update into database</param>
		/// <param name="rintPKRowJustInserted">
		/// If a row is to be inserted, the primary key of the form 
		/// that has been newly stored
		/// </param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <returns>
		/// True/False of row insert/update success
		/// </returns>
		public bool SaveRow(
			ErrorLog vobjErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage)
		{
			var bln_Success = true;

			try
			{
				// A positive lngPKErrorLog updates the existing record. Zero or a negative value
				// inserts, and only that path writes rintPKRowJustInserted.
				if (vobjErrorLog.lngPKErrorLog > 0)
				{
					bln_Success = UpdateRow(vobjErrorLog, ref rlsBLLMessage);
				}
				else
				{
					bln_Success = InsertRow(vobjErrorLog, ref rintPKRowJustInserted, ref rlsBLLMessage);
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// If the primary key of the datarow is greater than 0 the row will be updated in the database
		/// Otherwise the row will be stored in the database
		/// </summary>
		/// <param name="vdrErrorLog">Datarow to store/update into database</param>
		/// <param name="rintPKRowJustInserted">
		/// If a row is to be inserted, the primary key of the form 
		/// that has been newly stored
		/// </param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of row insert/update success
		/// </returns>
		public bool SaveRow(
			dstErrorLog.tblErrorLogRow vdrErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			try
			{
				// Same key rule as the other SaveRow overloads: a positive key updates and zero or
				// below inserts. Both branches pass the caller's connection and transaction on, so
				// the write belongs to the caller's wider transaction.
				if (vdrErrorLog.lngPKErrorLog > 0)
				{
					bln_Success = UpdateRow(vdrErrorLog, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = InsertRow(vdrErrorLog, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		/// <summary>
		/// If the primary key of the datarow is greater than 0 the row will be updated in the database
		/// Otherwise the row will be stored in the database
		/// </summary>
		/// <param name="vobjErrorLog">Class Object to store/update into database</param>
		/// <param name="rintPKRowJustInserted">
		/// If a row is to be inserted, the primary key of the form 
		/// that has been newly stored
		/// </param>
		/// <param name="rlsBLLMessage">List of message objects which may contain user information on errors that have occurred when validating the datarow</param>
		/// <param name="rcnn">A database connection that has been used in a wider transaction</param>
		/// <param name="rtrn">A database transaction that has been used in a wider series of statements</param>
		/// <returns>
		/// True/False of row insert/update success
		/// </returns>
		public bool SaveRow(
			ErrorLog vobjErrorLog,
			ref int rintPKRowJustInserted,
			ref List<clsBLLMessage> rlsBLLMessage,
			ref SqlConnection rcnn,
			ref SqlTransaction rtrn)
		{
			var bln_Success = true;

			try
			{
				// Same key rule as the other SaveRow overloads: a positive key updates and zero or
				// below inserts. The caller's connection and transaction flow through to either
				// branch.
				if (vobjErrorLog.lngPKErrorLog > 0)
				{
					bln_Success = UpdateRow(vobjErrorLog, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
				else
				{
					bln_Success = InsertRow(vobjErrorLog, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException ex)
			{
				bln_Success = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				bln_Success = false;
				throw ex;
			}

			return bln_Success;
		}

		#endregion
	}
}
