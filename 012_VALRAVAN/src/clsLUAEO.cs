using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
using tblLUAEORow = IXVENOR.Datasets.Standard.dstLUAEO.tblLUAEORow;
using tblLUAEODataTable = IXVENOR.Datasets.Standard.dstLUAEO.tblLUAEODataTable;

namespace VALRAVAN
{
	/// <summary>
	/// This will incorporate all of the busines logic for the LUAEO class. 
	/// </summary>
	public class clsLUAEO
	{
		public clsLUAEO()
		{
		}

		/// <summary>
		/// Uses a data row of row class and populates with basic defaults
		/// </summary>
		/// <param name="rdrLUAEO"></param>
		/// <returns></returns>
		public bool SetRowDefaults (ref tblLUAEORow rdrLUAEO)
		{
			bool blnRes = true;

			try
			{
				// These defaults give a blank entry. Zero foreign keys and a zero sort order stand
				// for "not set", and the empty strID means InsertLUAEOGuid will give the row a
				// Guid when it is inserted.
				rdrLUAEO.lngSortOrder = 0;
				rdrLUAEO.lngFKLUAEOIssuingBody = 0;
				rdrLUAEO.strDescription = "";
				rdrLUAEO.blnCFDeficit = false;
				rdrLUAEO.lngFKLUAEOPreviousYear = 0;
				rdrLUAEO.strID = "";
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				// Both catch blocks set the flag and then rethrow, so a failure reaches the caller
				// as an exception and false is never returned from here.
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}
		
#region Procs using progressive DAL method - typed datatables and row classes

		/// <summary>
		/// This uses the typed table to get a row based upon its table primary key
		/// </summary>
		/// <param name="vintPK"></param>
		/// <param name="rdtLUAEO"></param>
		/// <returns></returns>
		public bool GetLUAEORow (int vintPK, ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Fills the caller's typed table with the row for vintPK. The success flag comes
				// from the data layer.
				blnRes = clsDALLUAEO.SelectRow(vintPK, ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// This uses the typed table to get all rows
		/// </summary>
		/// <param name="rdtLUAEO">Required - the return typed datatable</param>
		/// <returns>bool upon success</returns>
		public bool GetLUAEORows (ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				blnRes = clsDALLUAEO.SelectRows(ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

#endregion

#region Procs using simplified methodology - list and row classes
		/// <summary>
		/// This uses the LUAEO list class to obtain a list based upon its primary key - should only ever be one row
		/// </summary>
		/// <param name="vintPK">Required - the primary key of the required row</param>
		/// <param name="rlsLUAEO">Required - the return list object</param>
		/// <returns>bool upon success</returns>
		public bool GetLUAEORow (int vintPK, ref List<LUAEO> rlsLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// The list is expected to hold at most one entry, because the lookup is by primary
				// key.
				blnRes = clsDALLUAEO.SelectRow(vintPK, ref rlsLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// This uses the LUAEO list class to obtain a list
		/// </summary>
		/// <param name="rlsLUAEO">Required - the return list object</param>
		/// <returns>bool upon success</returns>
		public bool GetLUAEORows (ref List<LUAEO> rlsLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				blnRes = clsDALLUAEO.SelectRows(ref rlsLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// This uses the LUAEO list class to delete a row based upon its primary key
		/// </summary>
		/// <param name="vintPK">Required - the primary key of the required row</param>
		/// <returns>bool upon success</returns>
		public bool DeleteLUAEORow (int vintPK)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Deletes by primary key. Any failure reported by the data layer is returned as
				// false.
				blnRes = clsDALLUAEO.DeleteRow(vintPK);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// This uses the LUAEO to delete all rows
		/// </summary>
		/// <remarks>Use of this method should be restricted as it will delete all rows</remarks>
		/// <returns>bool upon success</returns>
		public bool DeleteLUAEORows ()
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Removes every row in the table, so calls to this should be restricted.
				blnRes = clsDALLUAEO.DeleteRows();
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

#endregion



		/// <summary>
		/// This uses the typed table and a row class to perform an insert
		/// </summary>
		/// <param name="vdrLUAEO"></param>
		/// <param name="rintPKRowJustInserted"></param>
		/// <param name="rlsBLLMessage"></param>
		/// <returns></returns>
		public bool InsertRow (tblLUAEORow vdrLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			// flow of control:
			// validate row data
			// insert a new guid if required
			// perform insert
			// return new id in by ref 

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{	
				// Validation must pass before anything is written. If it fails, no Guid is
				// assigned, nothing is inserted, the messages describing the problem are left in
				// rlsBLLMessage, and false is returned.
				if (clsLUAEOValidate.ValidateLUAEO(vdrLUAEO, ref rlsBLLMessage))
				{
					// The Guid is filled in after validation, so validation sees strID as the
					// caller gave it, and before the insert, so the stored row always carries an
					// identifier.
					InsertLUAEOGuid(ref vdrLUAEO);
					// The insert's result becomes the return value. rintPKRowJustInserted is set
					// through the data layer call.
					blnRes = clsDALLUAEO.InsertRow(vdrLUAEO, ref rintPKRowJustInserted);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// This uses a list and a row class to perform an insert 
		/// </summary>
		/// <param name="vobjLUAEO"></param>
		/// <param name="rintPKRowJustInserted"></param>
		/// <param name="rlsBLLMessage"></param>
		/// <returns></returns>
		public bool InsertRow (LUAEO vobjLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			// flow of control:
			// validate row data
			// insert a new guid if required
			// perform insert
			// return new id in by ref 

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{	
				if (clsLUAEOValidate.ValidateLUAEO(vobjLUAEO, ref rlsBLLMessage))
				{
					// The list object is passed by ref, so the strID assigned here is visible to
					// the caller after the method returns.
					InsertLUAEOGuid(ref vobjLUAEO);
					blnRes = clsDALLUAEO.InsertRow(vobjLUAEO, ref rintPKRowJustInserted);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Inserts data row, with transaction
		/// </summary>
		/// <param name="vdrLUAEO">Required - datarow class</param>
		/// <param name="rintPKRowJustInserted">Return (by ref) - new inserted key (primary key)</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transaction may well have many steps associated with it - database connection and transaction are therefore passed by ref</remarks>
		/// <returns></returns>
		public bool InsertRow(tblLUAEORow vdrLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{	
				if (clsLUAEOValidate.ValidateLUAEO(vdrLUAEO, ref rlsBLLMessage))
				{
					// Validation comes first. Then the Guid is assigned, and the insert joins the
					// caller's transaction, which this method neither commits nor rolls back.
					InsertLUAEOGuid(ref vdrLUAEO);
					blnRes = clsDALLUAEO.InsertRow(vdrLUAEO, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Inserts a datarow, with transaction
		/// </summary>
		/// <param name="vobjLUAEO">Required - list class</param>
		/// <param name="rintPKRowJustInserted">Return (by ref) - new inserted key (primary key)</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transaction may well have many steps associated with it - database connection and transaction are therefore passed by ref</remarks>
		/// <returns></returns>
		public bool InsertRow(LUAEO vobjLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{	
				if (clsLUAEOValidate.ValidateLUAEO(vobjLUAEO, ref rlsBLLMessage))
				{
					InsertLUAEOGuid(ref vobjLUAEO);
					// The insert joins the caller's transaction. A false result or an exception
					// leaves rollback to whoever owns the transaction.
					blnRes = clsDALLUAEO.InsertRow(vobjLUAEO, ref rintPKRowJustInserted, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}



#region Progressive updates

		/// <summary>
		/// Updates a row (proper n-tier)
		/// </summary>
		/// <param name="vdrLUAEO">Required - typed datarow (proper n-tier)</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages, if any</param>
		/// <returns></returns>
		public bool UpdateRow (tblLUAEORow vdrLUAEO, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{
				// validate before attempting update
				if (clsLUAEOValidate.ValidateLUAEO(vdrLUAEO, ref rlsBLLMessage))
				{
					// Updates never assign a Guid, so the stored strID stays as it is on the row.
					blnRes = clsDALLUAEO.UpdateRow(vdrLUAEO);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Updates a list based table
		/// </summary>
		/// <param name="vobjLUAEO">Required - list object</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages, if any</param>
		/// <returns></returns>
		public bool UpdateRow (LUAEO vobjLUAEO, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{
				// validate before attempting update
				if (clsLUAEOValidate.ValidateLUAEO(vobjLUAEO, ref rlsBLLMessage))
				{
					blnRes = clsDALLUAEO.UpdateRow(vobjLUAEO);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Update a row in a database table, with transactions.  
		/// </summary>
		/// <param name="vdrLUAEO">Required - typed data row</param>
		/// <param name="rlsBLLMessage">Return (by ref) - list of BLL validation messages, if any</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transaction may well have many steps associated with it - database connection and transaction are therefore passed by ref</remarks>
		/// <returns></returns>
		public bool UpdateRow(tblLUAEORow vdrLUAEO, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{
				if (clsLUAEOValidate.ValidateLUAEO(vdrLUAEO, ref rlsBLLMessage))
				{
					// The update runs inside the caller's transaction and is only reached when
					// validation has passed.
					blnRes = clsDALLUAEO.UpdateRow(vdrLUAEO, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Update a row in a database table, with transactions.  
		/// </summary>
		/// <param name="vobjLUAEO">Required - List class object</param>
		/// <param name="rlsBLLMessage">Return (by ref) - list of BLL validation messages, if any</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transaction may well have many steps associated with it - database connection and transaction are therefore passed by ref</remarks>
		/// <returns></returns>
		public bool UpdateRow(LUAEO vobjLUAEO, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			clsLUAEOValidate clsLUAEOValidate = new clsLUAEOValidate();

			try
			{	
				if (clsLUAEOValidate.ValidateLUAEO(vobjLUAEO, ref rlsBLLMessage))
				{
					// Same as the row version: validate first, then update within the caller's
					// transaction.
					blnRes = clsDALLUAEO.UpdateRow(vobjLUAEO, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = false;
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}


#endregion

		/// <summary>
		/// Saves a data row, performing insert or update based upon primary key validity
		/// </summary>
		/// <param name="vdrLUAEO">Required - typed datarow</param>
		/// <param name="rintPKRowJustInserted">Return (ref) - Primary key of row just inserted (or zero if existing row)</param>
		/// <param name="rlsBLLMessage">Return (ref) - List of messages</param>
		/// <returns></returns>
		public bool SaveRow (tblLUAEORow vdrLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			try
			{
				// A primary key above zero means the row already exists and is updated. Zero or a
				// negative key means a new row, which is inserted. On the update path
				// rintPKRowJustInserted is left exactly as the caller passed it in.
				if (vdrLUAEO.lngPKLUAEO > 0)
				{
					blnRes = UpdateRow(vdrLUAEO, ref rlsBLLMessage);
				}
				else
				{
					blnRes = InsertRow(vdrLUAEO, ref rintPKRowJustInserted, ref  rlsBLLMessage);
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Saves a list row, performing insert or update based upon primary key validity
		/// </summary>
		/// <param name="vobjLUAEO">Required - List class</param>
		/// <param name="rintPKRowJustInserted">Return (ref) - Primary key of row just inserted (or zero if existing row)</param>
		/// <param name="rlsBLLMessage">Return (ref) - List of messages</param>
		/// <returns></returns>
		public bool SaveRow (LUAEO vobjLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
		{
			bool blnRes = true;

			try
			{
				// Same insert-or-update rule for the list object: lngPKLUAEO > 0 updates, anything
				// else inserts.
				if (vobjLUAEO.lngPKLUAEO > 0)
				{
					blnRes = UpdateRow(vobjLUAEO, ref rlsBLLMessage);
				}
				else
				{
					blnRes = InsertRow(vobjLUAEO, ref rintPKRowJustInserted, ref  rlsBLLMessage);
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Saves a database datarow, with transaction, performing insert or update based upon primary key validity, to enable transactions
		/// </summary>
		/// <param name="vdrLUAEO">Required - datarow</param>
		/// <param name="rintPKRowJustInserted">Return (by ref) - new inserted key (primary key), or zero if an update</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transation may well have many steps connected with it ... db connection and transaction are therefore objects that are passed by ref</remarks>
		/// <returns></returns>
		public bool SaveRow(tblLUAEORow vdrLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			try
			{
				// Both branches use the caller's connection and transaction, so the save becomes
				// part of that transaction. Committing or rolling back is up to the caller.
				if (vdrLUAEO.lngPKLUAEO > 0)
				{
					blnRes = UpdateRow(vdrLUAEO, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = InsertRow(vdrLUAEO, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Saves a database datarow, with transaction, performing insert or update based upon primary key validity, to enable transactions
		/// </summary>
		/// <param name="vobjLUAEO">Required - List class object</param>
		/// <param name="rintPKRowJustInserted">Return (by ref) - new inserted key (primary key), or zero if an update</param>
		/// <param name="rlsBLLMessage">Return (by ref) - new list of BLL messages</param>
		/// <param name="rcnn">Required - SQL database connection</param>
		/// <param name="rtrn">Required - SQL transaction</param>
		/// <remarks>A transation may well have many steps connected with it ... db connection and transaction are therefore objects that are passed by ref</remarks>
		/// <returns></returns>
		public bool SaveRow(LUAEO vobjLUAEO, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool blnRes = true;

			try
			{
				// Same rule with the caller's transaction: a positive key updates, any other key
				// inserts.
				if (vobjLUAEO.lngPKLUAEO > 0)
				{
					blnRes = UpdateRow(vobjLUAEO, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
				else
				{
					blnRes = InsertRow(vobjLUAEO, ref rintPKRowJustInserted, ref rlsBLLMessage, ref rcnn, ref rtrn);
				}
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}



		/// <summary>
		/// Retrieves all records in tblLUAEO where own foreign key field lngFKLUAEOIssuingBody value is same - use in dataset environment
		/// <remarks>A specific procedure/method will be required for working in a list environment</remarks>
		/// </summary>
		/// <param name="rdtLUAEO">tblLUAEODataTable, empty typed datatable</param>
		/// <param name="vintFK">Required - the primary key to base the selection on</param>
		/// <returns>bool indicator of method completing successfully</returns>
		public bool GetRowsByFKLUAEOIssuingBody (int vintFK, ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Fills the table with the rows whose lngFKLUAEOIssuingBody equals vintFK.
				blnRes = clsDALLUAEO.SelectByFKLUAEOIssuingBody(vintFK, ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}
		/// <summary>
		/// Retrieves all records in tblLUAEO where own foreign key field lngFKLUAEOPreviousYear value is same - use in dataset environment
		/// <remarks>A specific procedure/method will be required for working in a list environment</remarks>
		/// </summary>
		/// <param name="rdtLUAEO">tblLUAEODataTable, empty typed datatable</param>
		/// <param name="vintFK">Required - the primary key to base the selection on</param>
		/// <returns>bool indicator of method completing successfully</returns>
		public bool GetRowsByFKLUAEOPreviousYear (int vintFK, ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Fills the table with the rows whose lngFKLUAEOPreviousYear equals vintFK.
				blnRes = clsDALLUAEO.SelectByFKLUAEOPreviousYear(vintFK, ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Deletes one or more rows by the foreign key value of lngFKLUAEOIssuingBody
		/// </summary>
		/// <param name="vintFK">Required - The foreign key associated with lngFKLUAEOIssuingBody in tblLUAEO</param>
		/// <returns>bool, indicator of successfully completing method</returns>
		public bool DeleteRowsByFKLUAEOIssuingBody (int vintFK)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Deletes every row that points at the given issuing body, which may be several
				// rows or none.
				blnRes = clsDALLUAEO.DeleteByFKLUAEOIssuingBody(vintFK);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}
		/// <summary>
		/// Deletes one or more rows by the foreign key value of lngFKLUAEOPreviousYear
		/// </summary>
		/// <param name="vintFK">Required - The foreign key associated with lngFKLUAEOPreviousYear in tblLUAEO</param>
		/// <returns>bool, indicator of successfully completing method</returns>
		public bool DeleteRowsByFKLUAEOPreviousYear (int vintFK)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// Deletes every row whose previous-year link equals vintFK.
				blnRes = clsDALLUAEO.DeleteByFKLUAEOPreviousYear(vintFK);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Queries the database for rows with a Description starting with vstrDescription
		/// </summary>
		/// <param name="rdtLUAEO">empty typed data table</param>
		///	<param name="vstrDescription">A string representation of the value to search with</param>
		/// <returns></returns>
		public bool GetLUAEOWherestrDescriptionStartswithRows(string vstrDescription, ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// This is a prefix match on strDescription. For example, "Att" matches
				// "Attachment".
				blnRes = clsDALLUAEO.SelectLUAEOWherestrDescriptionStartswith(vstrDescription, ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}

		/// <summary>
		/// Retrieves all records in tblLUAEO by the value of the enum type AEO - use in dataset environment
		/// <remarks>A specific procedure/method will be required for working in a list environment</remarks>
		/// </summary>
		/// <param name="rdtLUAEO">tblLUAEODataTable, empty typed datatable</param>
		/// <param name="venm">Required - the enum value to base the selection on</param>
		/// <returns>bool indicator of method completing successfully</returns>
		public bool GetRowsByEnumAEO (int venm, ref tblLUAEODataTable rdtLUAEO)
		{
			bool blnRes = true;

			clsDALLUAEO clsDALLUAEO = new clsDALLUAEO();
			try
			{
				// venm is passed to the data layer as a plain int value of the AEO enum.
				blnRes = clsDALLUAEO.SelectByEnumAEO(venm, ref rdtLUAEO);
			}
			catch (SqlException errSQL)
			{
				blnRes = false;
				throw errSQL;
			}
			catch (Exception errGen)
			{
				blnRes = false;
				throw errGen;
			}
			return blnRes;
		}



#region SpecialPurposeMethods


		/// <summary>
		///  Creates and inserts a globally unique identifier
		/// </summary>
		/// <param name="vdrLUAEO">A LUAEO data row object</param>
		public void InsertLUAEOGuid(ref tblLUAEORow vdrLUAEO)
		{
			// a value is only inserted if not already pre-existing
			try
			{
				// An existing strID is kept, so a caller can supply its own identifier; only a
				// null or empty value gets a fresh Guid string.
				if (string.IsNullOrEmpty(vdrLUAEO.strID))
				{
					vdrLUAEO.strID = Guid.NewGuid().ToString();
				}
			}
			catch (System.Data.StrongTypingException)
			{
				// Reading a typed-row column that holds DBNull throws StrongTypingException rather
				// than returning null, so a null strID lands here and is given a Guid the same way
				// an empty one is.
				vdrLUAEO.strID = Guid.NewGuid().ToString();
			}
			catch (InvalidCastException)
			{
				// A value in strID that cannot be read as a string is also treated as missing and
				// replaced with a new Guid.
				vdrLUAEO.strID = Guid.NewGuid().ToString();
			}
			catch (Exception)
			{
				// Any other failure while reading or setting strID goes back to the caller
				// unchanged, and no identifier is assigned.
				throw;
			}
		}

		/// <summary>
		///  Creates and inserts a globally unique identifier
		/// </summary>
		/// <param name="vobjLUAEO">A LUAEO data list object</param>
		public void InsertLUAEOGuid(ref LUAEO vobjLUAEO)
		{
			// a value is only inserted if not already pre-existing
			try
			{
				// Same rule as the row version: keep a supplied strID, and fill in a Guid string
				// only when it is null or empty.
				if (string.IsNullOrEmpty(vobjLUAEO.strID))
				{
					vobjLUAEO.strID = Guid.NewGuid().ToString();
				}
			}
			catch (System.Data.StrongTypingException)
			{
				vobjLUAEO.strID = Guid.NewGuid().ToString();
			}
			catch (InvalidCastException)
			{
				vobjLUAEO.strID = Guid.NewGuid().ToString();
			}
			catch (Exception)
			{
				throw;
			}
		}

#endregion

	}
}
