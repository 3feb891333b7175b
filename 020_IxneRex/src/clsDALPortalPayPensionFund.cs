/*
 * Runs the create, read, update and delete stored procedures for the portal pay pension fund
 * table, with one public method per procedure. Most methods get a connection string from
 * clsConnection, open their own connection inside a using block, run one command and close it. The
 * InsertRow and UpdateRow overloads that take a connection and a transaction instead run on the
 * caller's open connection inside its transaction, and leave opening, committing and closing to
 * the caller. Select methods load into a typed table the caller supplies, deletes and updates
 * judge success by the reported row count, and inserts hand back the new key by reference. Every
 * method rethrows exceptions, so a false result means no rows or a false return from
 * GetConnectionString, never an error.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;
namespace IxneRex
{
	public class clsDALPortalPayPensionFund
	{
		/// <summary>
		/// Loads the row whose key is vintPK through spSelect1PortalPayPensionFund into the
		/// caller's table, and returns false when the table is empty afterwards.
		/// </summary>
		public bool SelectRow(int vintPK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				// The flag takes the result of GetConnectionString and the method carries on with
				// strConn either way. That result stays the return value unless the row check
				// below clears it.
				blnSucess = clsConn.GetConnectionString(ref strConn);
				// The using block disposes the connection even when an exception leaves early; the
				// explicit Close further down runs only on the normal path.
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelect1PortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				// The table is not cleared first, so Load adds to whatever it already holds,
				// merging by primary key where the typed table defines one. Example: a table
				// already holding 2 rows gives true even if the procedure returns none.
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				// Callers see the exception itself; the false set just above is never returned.
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

		
		/// <summary>
		/// Loads every row spSelectAllPortalPayPensionFund returns. The result is false only if the
		/// table is still empty after loading.
		/// </summary>
		public bool SelectRows(ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectAllPortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Connection = myConnection ;
				


				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}



		/// <summary>
		/// Deletes the row with key vintPK on a connection of its own.
		/// </summary>
		public bool DeleteRow(int vintPK)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDelete1PortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				// ExecuteNonQuery returns -1 when the procedure suppresses row counts, and -1
				// passes the zero check below. So true means the count was not reported as 0, not
				// that a row was certainly removed.
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

		/// <summary>
		/// Deletes all rows through spDeleteAllPortalPayPensionFund. It returns false when the
		/// procedure reports 0 rows, for example when the table was already empty.
		/// </summary>
		public bool DeleteRows()
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDeleteAllPortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}



		/// <summary>
		/// Inserts one row on a connection of its own and passes the new key back through
		/// rintPKRowJustInserted. That argument is left unchanged if execution throws.
		/// </summary>
		public bool InsertRow(dstPortalPayPensionFund.tblPortalPayPensionFundRow vdrPortalPayPensionFund, ref int rintPKRowJustInserted)
		{
			clsDALPortalPayPensionFundParameter clsDALPortalPayPensionFundCommandParameter =
				new clsDALPortalPayPensionFundParameter();

			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spInsertPortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				// The parameters must be filled from the row before the command runs; the Insert
				// operation is passed so the parameter class builds the insert set.
				clsDALPortalPayPensionFundCommandParameter.SetParameter(ref myCommand, vdrPortalPayPensionFund,clsEnum.enmSQLOperation.Insert);
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				// The first column of the first row the procedure returns is taken as the new key.
				// The unboxing cast accepts only a boxed int, so a null or a non-int numeric
				// result throws and is rethrown below. The returned flag is the
				// GetConnectionString result, since nothing here changes it.
				rintPKRowJustInserted = (int)myCommand.ExecuteScalar();
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}//eof InsertRow


		/// <summary>
		/// Performs the same insert, but on the caller's connection and transaction. rcnn must
		/// already be open and rtrn must belong to it. This method neither opens, commits, rolls
		/// back nor closes anything, so the row persists only if the caller commits.
		/// </summary>
		public bool InsertRow(dstPortalPayPensionFund.tblPortalPayPensionFundRow vdrPortalPayPensionFund, ref int rintPKRowJustInserted,
			ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			clsDALPortalPayPensionFundParameter clsDALPortalPayPensionFundCommandParameter =
				new clsDALPortalPayPensionFundParameter();

			bool blnSucess = true;
			string strStoredProcName = "";
			
			try    
			{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spInsertPortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				clsDALPortalPayPensionFundCommandParameter.SetParameter(ref myCommand, vdrPortalPayPensionFund,clsEnum.enmSQLOperation.Insert);
				myCommand.Connection = rcnn ;
				// SqlClient refuses to run a command on a connection with a pending local
				// transaction unless the command's Transaction is set to that transaction, so this
				// assignment is required.
				myCommand.Transaction = rtrn ;

				// There is no row or key check on this path, so any execute that does not throw
				// returns true.
				rintPKRowJustInserted = (int)myCommand.ExecuteScalar();
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}//eof InsertRow (transaction)



		/// <summary>
		/// Updates one row through spUpdatePortalPayPensionFund on its own connection. It returns
		/// false when the procedure reports 0 rows affected, for example when nothing matched.
		/// </summary>
		public bool UpdateRow(dstPortalPayPensionFund.tblPortalPayPensionFundRow vdrPortalPayPensionFund)
		{
			clsDALPortalPayPensionFundParameter clsDALPortalPayPensionFundCommandParameter =
				new clsDALPortalPayPensionFundParameter();
			
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spUpdatePortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				// The Update operation is passed so the parameter class includes what the update
				// procedure needs, which differs from the insert set.
				clsDALPortalPayPensionFundCommandParameter.SetParameter(ref myCommand, vdrPortalPayPensionFund,clsEnum.enmSQLOperation.Update);
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}//eof UpdateRow

		/// <summary>
		/// Performs the same update inside the caller's open connection and transaction. A 0 row
		/// count returns false without any rollback, which leaves the caller to decide whether to
		/// commit.
		/// </summary>
		public bool UpdateRow(dstPortalPayPensionFund.tblPortalPayPensionFundRow vdrPortalPayPensionFund,
			                   ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			clsDALPortalPayPensionFundParameter clsDALPortalPayPensionFundCommandParameter =
				new clsDALPortalPayPensionFundParameter();
			
			bool blnSucess = true;
			string strStoredProcName = "";
			int rowsAffected = 0;
			
			try    
			{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spUpdatePortalPayPensionFund";
				myCommand.CommandText = strStoredProcName;
				clsDALPortalPayPensionFundCommandParameter.SetParameter(ref myCommand, vdrPortalPayPensionFund,clsEnum.enmSQLOperation.Update);
				myCommand.Connection = rcnn ;
				myCommand.Transaction = rtrn ;

				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
			}
			catch (SqlException)
			{
				blnSucess = false;
				// The bare throw rethrows the caught exception to the caller, who still owns the
				// transaction and must roll it back.
				throw;
			}
			catch (Exception)
			{
				blnSucess = false;
				throw;
			}
			return blnSucess;
		}//eof UpdateRow (transaction)




	/// <summary>
	/// Loads the rows whose foreign key equals vintFK through
	/// spSelectByFKForPortalPayPensionFundByPay. The caller's table is appended to, not replaced,
	/// so the count check includes rows that were already there.
	/// </summary>
	public bool SelectByFKPay(int vintFK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectByFKForPortalPayPensionFundByPay";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}


	public bool SelectByWFKPay(int vintWFK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectByWFKForPortalPayPensionFundByPortalPay";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngWFK", System.Data.SqlDbType.Int).Value = vintWFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

	
	/// <summary>
	/// Loads rows whose foreign key equals vintFK through
	/// spSelectByFKForPortalPayPensionFundByPensionFund. An empty table afterwards gives false.
	/// </summary>
	public bool SelectByFKPensionFund(int vintFK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectByFKForPortalPayPensionFundByPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}


	/// <summary>
	/// Loads rows whose foreign key equals vintFK through
	/// spSelectByFKForPortalPayPensionFundByPaymentSource, with the same append and count rule as
	/// the other selects.
	/// </summary>
	public bool SelectByFKPaymentSource(int vintFK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectByFKForPortalPayPensionFundByPaymentSource";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}


	/// <summary>
	/// Loads rows whose foreign key equals vintFK through
	/// spSelectByFKForPortalPayPensionFundByAEGroup, with the same append and count rule.
	/// </summary>
	public bool SelectByFKAEGroup(int vintFK, 
                            ref dstPortalPayPensionFund.tblPortalPayPensionFundDataTable rdtPortalPayPensionFund)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spSelectByFKForPortalPayPensionFundByAEGroup";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rdtPortalPayPensionFund.Load(myCommand.ExecuteReader());
				if (rdtPortalPayPensionFund.Rows.Count == 0)
				{
					blnSucess = false;
				}
				myConnection.Close();
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}


	

		/// <summary>
		/// Deletes every row whose foreign key equals vintFK. A 0 count gives false, which for a
		/// key with no rows is the expected outcome rather than a failure.
		/// </summary>
		public bool DeleteByFKPay(int vintFK)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDeleteByFKForPortalPayPensionFundByPay";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

		/// <summary>
		/// Deletes every row whose foreign key equals vintFK through
		/// spDeleteByFKForPortalPayPensionFundByPensionFund. The same row-count rule applies,
		/// including -1 counting as success.
		/// </summary>
		public bool DeleteByFKPensionFund(int vintFK)
		{
			
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDeleteByFKForPortalPayPensionFundByPensionFund";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

		/// <summary>
		/// Deletes every row whose foreign key equals vintFK through
		/// spDeleteByFKForPortalPayPensionFundByPaymentSource. It returns false only on a reported
		/// count of 0.
		/// </summary>
		public bool DeleteByFKPaymentSource(int vintFK)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDeleteByFKForPortalPayPensionFundByPaymentSource";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}

		/// <summary>
		/// Deletes every row whose foreign key equals vintFK through
		/// spDeleteByFKForPortalPayPensionFundByAEGroup, on a connection of its own with no caller
		/// transaction.
		/// </summary>
		public bool DeleteByFKAEGroup(int vintFK)
		{
			bool blnSucess = true;
			string strStoredProcName = "";
			string strConn = "";
			int rowsAffected = 0;
			try    
			{	
				clsConnection clsConn = new clsConnection();
				blnSucess = clsConn.GetConnectionString(ref strConn);
				using (SqlConnection myConnection = new SqlConnection(strConn))
				{
				SqlCommand myCommand = new SqlCommand();
				myCommand.CommandType = CommandType.StoredProcedure;
				strStoredProcName ="spDeleteByFKForPortalPayPensionFundByAEGroup";
				myCommand.CommandText = strStoredProcName;
				myCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK ;
				myCommand.Connection = myConnection ;

				myConnection.Open(); 
				rowsAffected = myCommand.ExecuteNonQuery();
				if (rowsAffected == 0)
				{
					blnSucess = false;
				}
				myConnection.Close(); 
				}
			}
			catch (SqlException SQLex)
			{
				blnSucess = false;
				throw SQLex;
			}
			catch (Exception ex)
			{
				blnSucess = false;
				throw ex;
			}
			return blnSucess;
		}



		
	}//eof Class
}//eof Name space
