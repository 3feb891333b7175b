/*
 * Reads and writes portal user records through stored procedures. It offers lookups by email
 * address with a password, by email address with a session token, by email address alone, by
 * confirmation hash, by company key and by primary key, plus select-all, delete, insert and update
 * calls. The three email lookups fill a view-shaped table from the extended dataset, while the
 * other reads fill tblPortalUser tables. Each standalone method gets its connection string from
 * clsConnection and opens a connection for one command, and the rcnn/rtrn overloads run inside a
 * connection and transaction the caller controls. Inserts and updates take their parameters from
 * clsDALPortalUserParameter, and every caught exception is rethrown.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;
using IxneRex.Datasets.Extended;

namespace IxneRex
{	
	/// <summary>
	/// Keeps no fields, so calls are independent of each other apart from any connection and
	/// transaction a caller passes in.
	/// </summary>
	public class clsDALPortalUser
	{
	    /// <summary>
	    /// Fills rdtPortalUser with whatever rows the procedure returns for this email and password
	    /// pair. The matching is done by the procedure; this method compares nothing itself and
	    /// only checks whether the table ends up non-empty.
	    /// </summary>
	    public bool SelectRowByEmailAddressAndPassword(string vstrEmailAddress, string vstrPassword, ref dstxRegistrantAndUser.vwRegistrantAndUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                // The connection is created outside the using block and handed to it as an
                // existing object, so it is disposed only when that block exits.
                SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString);
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spxSelectPortalRegistrationOrUserByEmailAddressAndPassword";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vstrEmailAddress;
                // Both values are passed as NVarChar parameters, so here they reach the procedure
                // as parameter values and are not joined into any command text.
                lSQLCommand.Parameters.Add("@strPassword", SqlDbType.NVarChar).Value = vstrPassword;

                lSQLCommand.Connection = lSQLConnection;
                using (lSQLConnection)
                {
                    lSQLConnection.Open();

                    rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                    // The check counts every row in the table, including rows the caller put there
                    // before the call. True therefore reflects this query only when the table
                    // starts empty.
                    if (rdtPortalUser.Rows.Count == 0)
                    {
                        lblnResult = false;
                    }

                    lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Any exception is rethrown, so false from this method only ever means an empty
                // table or a false connection-string lookup.
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Same lookup shape, keyed by email address and session token, filling the same
        /// view-shaped table type. When no rows come back, the method returns false.
        /// </summary>
        public bool SelectRowByEmailAddressAndSessionToken(string vstrEmailAddress, string vstrSessionToken, ref dstxRegistrantAndUser.vwRegistrantAndUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spxSelectPortalRegistrationOrUserByEmailAddressAndSessionToken";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vstrEmailAddress;
                lSQLCommand.Parameters.Add("@strSessionToken", SqlDbType.NVarChar).Value = vstrSessionToken;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalUser.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Looks up by email address alone into the same view-shaped table type. False tells the
        /// caller that the table is empty afterwards or the connection-string lookup returned
        /// false.
        /// </summary>
        public bool SelectRowByEmailAddress(string vstrEmailAddress, ref dstxRegistrantAndUser.vwRegistrantAndUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spxSelectPortalRegistrationOrUserByEmailAddress";
                lSQLCommand.CommandText = lstrSQLStatement;

                lSQLCommand.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vstrEmailAddress;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalUser.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        public bool SelectRowByEmailConfirmationHash(string vstrEmailConfirmationCode, ref dstPortalUser.tblPortalUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spxSelectPortalUserByEmailConfirmationHash";
                lSQLCommand.CommandText = lstrSQLStatement;

                lSQLCommand.Parameters.Add("@strEmailConfirmationHash", SqlDbType.NVarChar).Value = vstrEmailConfirmationCode;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalUser.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        public bool SelectRowsByFKPortalCompany(long vintFKPortalCompany, ref dstPortalUser.tblPortalUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spxSelectPortalUserByFKPortalCompany";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@lngWFKPortalCompany", SqlDbType.BigInt).Value = vintFKPortalCompany;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalUser.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Loads the user keyed by vlngWPK into a tblPortalUser table. It returns true only when
        /// the connection-string lookup succeeded and the table is non-empty afterwards.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalUser.tblPortalUserDataTable rdtPortalUser)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString);
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spSelect1PortalUser";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                lSQLCommand.Connection = lSQLConnection;
                // The using statement on the existing connection variable disposes it at the end
                // of this block, after Load has read the results.
                using (lSQLConnection)
                {
                    lSQLConnection.Open();

                    rdtPortalUser.Load(lSQLCommand.ExecuteReader());
                    if (rdtPortalUser.Rows.Count == 0)
                    {
                        lblnResult = false;
                    }

                    lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Loads every row from spSelectAllPortalUser. False means the table is still empty
        /// afterwards or the connection-string lookup returned false.
        /// </summary>
        public bool SelectRows(ref dstPortalUser.tblPortalUserDataTable rdtPortalUser)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			string lstrConnectionString = "";
			
			try
			{
				clsConnection lclsConnection = new clsConnection();
				lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);
				
				using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
				{
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spSelectAllPortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				
				lSQLCommand.Connection = lSQLConnection;
				lSQLConnection.Open();
				
				rdtPortalUser.Load(lSQLCommand.ExecuteReader());
				if (rdtPortalUser.Rows.Count == 0)
				{lblnResult = false;}
				
				lSQLConnection.Close();
				}
				
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}
			return lblnResult;
		}
		
		
		/// <summary>
		/// Deletes the user keyed by vlngWPK. A reported count of 0, for example when no row has
		/// that key, returns false.
		/// </summary>
		public bool DeleteRow(long vlngWPK)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			string lstrConnectionString = "";
			int lintNoOfRowsAffected = 0;
			
			try
			{
				clsConnection lclsConnection = new clsConnection();
				lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);
				
				SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString);
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spDelete1PortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				lSQLCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt ).Value = vlngWPK;
				
				lSQLCommand.Connection = lSQLConnection;

				using (lSQLConnection)
				{
					lSQLConnection.Open();

					lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
					// Only exactly 0 counts as failure. A -1 from ExecuteNonQuery, which occurs
					// when the procedure suppresses row counts, leaves the result true.
					if (lintNoOfRowsAffected == 0)
					{
						lblnResult = false;
					}


					lSQLConnection.Close();
				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}

			return lblnResult;
		}
		
		/// <summary>
		/// Runs spDeleteAllPortalUser with no parameters. A reported count of 0, as when nothing
		/// was there to delete, returns false without an error.
		/// </summary>
		public bool DeleteRows()
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			string lstrConnectionString = "";
			int lintNoOfRowsAffected = 0;
			
			try
			{
				clsConnection lclsConnection = new clsConnection();
				lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);
				
				using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
				{
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spDeleteAllPortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				
				lSQLCommand.Connection = lSQLConnection;

				lSQLConnection.Open();
				
				lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
				if (lintNoOfRowsAffected == 0)
				{
					lblnResult = false;
				}
				
				
				lSQLConnection.Close();
				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}

			return lblnResult;
		}
		
		/// <summary>
		/// Inserts the user on its own connection and writes the new key to rlngWPKRowJustInserted.
		/// No row count is checked, so the return value equals the connection-string lookup's
		/// result.
		/// </summary>
		public bool InsertRow(dstPortalUser.tblPortalUserRow vdrPortalUser, ref long rlngWPKRowJustInserted)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			string lstrConnectionString = "";
			clsDALPortalUserParameter lclsDALPortalUserParameter = new clsDALPortalUserParameter();

			try
			{
				clsConnection lclsConnection = new clsConnection();
				lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);
				
				SqlConnection lSQLConnection  = new SqlConnection(lstrConnectionString);
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spInsertPortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				
				// No other parameters are added in this method, so the procedure's inputs all come
				// from SetParameter, which gets the row and the Insert operation.
				lclsDALPortalUserParameter.SetParameter(ref lSQLCommand, vdrPortalUser, clsEnum.enmSQLOperation.Insert);

				lSQLCommand.Connection = lSQLConnection;

				// The connection is opened before the using block starts, and the block then
				// disposes it once ExecuteScalar has run.
				lSQLConnection.Open();
				
				using (lSQLConnection)
				{
					// The unboxing cast requires the procedure's first value to be a non-null
					// bigint. Anything else throws, and the exception propagates to the caller.
					rlngWPKRowJustInserted = (long)lSQLCommand.ExecuteScalar();  
					lSQLConnection.Close();
				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}

			return lblnResult;
		}

		/// <summary>
		/// Performs the same insert inside the caller's transaction. rcnn must already be open with
		/// rtrn begun on it, and committing, rolling back and closing stay with the caller. It
		/// returns true whenever no exception is thrown.
		/// </summary>
		public bool InsertRow(dstPortalUser.tblPortalUserRow vdrPortalUser, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			clsDALPortalUserParameter lclsDALPortalUserParameter = new clsDALPortalUserParameter();

			try
			{
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spInsertPortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				
				lclsDALPortalUserParameter.SetParameter(ref lSQLCommand, vdrPortalUser, clsEnum.enmSQLOperation.Insert);

				lSQLCommand.Connection = rcnn;
				// The command must carry rtrn, because SqlClient will not execute a command on a
				// connection with a pending local transaction unless the command is enlisted in
				// it.
				lSQLCommand.Transaction = rtrn;
				
				rlngWPKRowJustInserted  = (long)lSQLCommand.ExecuteScalar();

			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}

			return lblnResult;
		}

		/// <summary>
		/// Updates the stored user from vdrPortalUser using the Update parameter set. False means
		/// zero affected rows or a false connection-string lookup.
		/// </summary>
		public bool UpdateRow(dstPortalUser.tblPortalUserRow vdrPortalUser)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			string lstrConnectionString = "";
			int lintNoOfRowsAffected = 0;
			clsDALPortalUserParameter lclsDALPortalUserParameter = new clsDALPortalUserParameter();

			try
			{
				clsConnection lclsConnection = new clsConnection();
				lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);
				
				SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString);
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spUpdatePortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				lclsDALPortalUserParameter.SetParameter(ref lSQLCommand, vdrPortalUser, clsEnum.enmSQLOperation.Update);
				
				lSQLCommand.Connection = lSQLConnection;

				using (lSQLConnection)
				{
					lSQLConnection.Open();

					lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
					if (lintNoOfRowsAffected == 0)
					{
						lblnResult = false;
					}


					lSQLConnection.Close();
				}
			}
			catch (System.Data.SqlClient.SqlException ex)
			{
				lblnResult = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				lblnResult = false;
				throw ex;
			}

			return lblnResult;
		}

		/// <summary>
		/// Transactional update on rcnn and rtrn that does no opening, closing or committing. It
		/// returns false only when the procedure reports zero affected rows.
		/// </summary>
		public bool UpdateRow(dstPortalUser.tblPortalUserRow vdrPortalUser, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool lblnResult = true;
			string lstrSQLStatement = "";
			int lintNoOfRowsAffected = 0;
			clsDALPortalUserParameter lclsDALPortalUserParameter = new clsDALPortalUserParameter();

			try
			{
				SqlCommand lSQLCommand = new SqlCommand();
				
				lSQLCommand.CommandType = CommandType.StoredProcedure;

				lstrSQLStatement = "spUpdatePortalUser";
				lSQLCommand.CommandText = lstrSQLStatement;
				lclsDALPortalUserParameter.SetParameter(ref lSQLCommand, vdrPortalUser, clsEnum.enmSQLOperation.Update);

				lSQLCommand.Connection = rcnn;
				lSQLCommand.Transaction = rtrn;
				
				lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
				if (lintNoOfRowsAffected == 0)
				{
					lblnResult = false;
				}
			}
			catch (System.Data.SqlClient.SqlException)
			{
				lblnResult = false;
				// The bare throw passes the same exception object on with its original stack
				// trace.
				throw;
			}
			catch (Exception)
			{
				lblnResult = false;
				throw;
			}

			return lblnResult;
		}

	}
}
