/*
 * Runs the portal registration table's stored procedures and turns each result into a bool, plus
 * either rows loaded into the caller's typed table or the new key after an insert. Each public
 * method builds a SqlCommand of type StoredProcedure, binds named parameters and runs it. Every
 * method except the InsertRow and UpdateRow overloads that take a connection and transaction gets
 * a connection string from clsConnection and opens its own SqlConnection in a using block. Those
 * two overloads run on the caller's open connection and leave commit, rollback and closing to the
 * caller. A false return means no row was found or affected, or that the connection-string lookup
 * reported false. Database and other errors are rethrown rather than turned into false.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Has no fields. Every call creates its own clsConnection, command and parameter helper, so no
    /// state carries between calls.
    /// </summary>
    public class clsDALPortalRegistration
    {

        #region Verb

        #region Select Rows/Row

        /// <summary>
        /// Sends the email and password as given to the procedure, which does the matching. Rows
        /// are added to the caller's table, and the method returns false when the table holds no
        /// rows afterwards.
        /// </summary>
        public bool SelectRowByEmailAddressAndPassword(string vstrEmailAddress,
                                                     string vstrPassword,
                                                  ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                // The flag set to true above is replaced by this result. A false from
                // GetConnectionString therefore makes the method return false even if rows load,
                // and the same holds in every method that looks up a connection string.
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                // The using block disposes the connection on every exit, including the rethrows in
                // the catch blocks.
                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spxSelectPortalRegistrationByEmailAddressAndPassword";
                cmd.CommandText = strSQLStoredProc;
                // Because the command type is StoredProcedure, parameters bind by name, so their
                // order need not match the procedure's. A null string is sent as not supplied
                // rather than as SQL NULL, because only DBNull.Value maps to NULL.
                cmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = vstrEmailAddress;
                cmd.Parameters.Add("@strPassword", System.Data.SqlDbType.NVarChar).Value = vstrPassword;

                cmd.Connection = conn;

                conn.Open();
                // DataTable.Load keeps any rows the table already held, so the count below
                // includes rows present before the call. Pass an empty table if the check should
                // reflect this query alone.
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                // Zero rows, for example no registration with this email and password, gives false
                // without an exception.
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                // Errors still reach the caller as exceptions, so a bool comes back only when
                // nothing is thrown.
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }



        /// <summary>
        /// Loads every registration the procedure returns for the email. More than one row returns
        /// true just as one row does, so a caller that needs a single match must check Rows.Count
        /// itself.
        /// </summary>
        public bool SelectRowByEmailAddress(string vstrEmailAddress,
                                          ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spxSelectPortalRegistrationByEmailAddress";
                cmd.CommandText = strSQLStoredProc;
                // NVarChar is given without a size, so SqlClient sizes the parameter from the
                // length of the value.
                cmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = vstrEmailAddress;

                cmd.Connection = conn;

                conn.Open();
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }



        /// <summary>
        ///  Update Connection Code, Email Confirmation Hash and the initial statuses of a registration.
        /// </summary>
        /// <param name="vlngWPK"></param>
        /// <param name="vstrConnectionCode"></param>
        /// <param name="vstrEmailConfirmationHash"></param>
        /// <returns></returns>
        public bool UpdateConnectionCodeAndInitialStatuses(long vlngWPK,
                                                     string vstrConnectionCode,string vstrEmailConfirmationHash)
        {
            // Sends only the three values below through the procedure's own parameters instead of
            // SetParameter. The procedure decides what else in the row changes.
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            int intRecordAffected = 0;
            clsDALPortalRegistrationParameter objclsDALPortalRegistrationParameter = new clsDALPortalRegistrationParameter();

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spxUpdatePortalRegistrationConnectionCodeAndInitialStatuses";
                cmd.CommandText = strSQLStoredProc;
                cmd.Parameters.Add("@strConnectionCode", System.Data.SqlDbType.NVarChar).Value = vstrConnectionCode;
                cmd.Parameters.Add("@strEmailConfirmationHash", System.Data.SqlDbType.NVarChar).Value = vstrEmailConfirmationHash;
                // The key is added last, but binding is by name, so it still reaches @lngWPK.
                cmd.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;
                
                

                cmd.Connection = conn;

                conn.Open();
                // ExecuteNonQuery returns the number of rows affected, or -1 when the procedure
                // reports no count, for example under SET NOCOUNT ON. The check below treats only
                // 0 as failure, so -1 or a count above one returns true.
                intRecordAffected = cmd.ExecuteNonQuery();
                //intRecordAffected is supposed to be one. So it better be.
                if (intRecordAffected == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }


        public bool SelectRowByEmailConfirmationHash(string vstrEmailConfirmationCode,
                                ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spxSelectPortalRegistrationByEmailConfirmationHash";
                cmd.CommandText = strSQLStoredProc;
                cmd.Parameters.Add("@strEmailConfirmationHash", System.Data.SqlDbType.NVarChar).Value = vstrEmailConfirmationCode;
                cmd.Connection = conn;

                conn.Open();
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }



        /// <summary>
        /// Only the email address and the activation code are sent; no password takes part in this
        /// lookup, despite the method's name.
        /// </summary>
        public bool SelectRowByCredentialsAndTalmevikActivationCode(string vstrEmailAddress,string vstrActivationCode,
                               ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spxSelectPortalRegistrationByCredentialsAndTalmevikActivationCode";
                cmd.CommandText = strSQLStoredProc;
                cmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = vstrEmailAddress;
                cmd.Parameters.Add("@strActivationCode", System.Data.SqlDbType.NVarChar).Value = vstrActivationCode;
                cmd.Connection = conn;

                conn.Open();
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }


        /// <summary>
        /// Sends vlngWPK as BigInt to match the Int64 argument. A missing key gives false, not an
        /// exception.
        /// </summary>
        public bool SelectRow(System.Int64 vlngWPK,
                         ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spSelect1PortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                
                cmd.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;

                cmd.Connection = conn;

                conn.Open();
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }


        /// <summary>
        /// Takes no filter. False here only means the table is empty after loading, which for an
        /// empty registration table is a normal result, not an error.
        /// </summary>
        public bool SelectRows(ref dstPortalRegistration.tblPortalRegistrationDataTable rdtPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);;

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spSelectAllPortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                cmd.Connection = conn;

                conn.Open();
                rdtPortalRegistration.Load(cmd.ExecuteReader());
                if (rdtPortalRegistration.Rows.Count == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        #endregion

        #region Delete Row

        /// <summary>
        /// A key that is already gone affects 0 rows and returns false, so a repeated delete is
        /// reported through the return value rather than thrown.
        /// </summary>
        public bool DeleteRow(System.Int64 vlngWPK)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            int intRecordAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);;

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spDelete1PortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                
				cmd.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;

                cmd.Connection = conn;

                conn.Open();
                intRecordAffected = cmd.ExecuteNonQuery();
                if (intRecordAffected == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch(SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch(Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        /// <summary>
        /// Runs the delete-all procedure with no parameters. On a table that is already empty it
        /// affects 0 rows and returns false, so false here does not signal a database error.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            int intRecordAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spDeleteAllPortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                                
                cmd.Connection = conn;

                conn.Open();
                intRecordAffected = cmd.ExecuteNonQuery();
                if (intRecordAffected == 0)
                {
                    blnSuccessfullyPassed = false;
                }

                conn.Close();
                }
            }
            catch(SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch(Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        #endregion

        #region Insert Row

        /// <summary>
        /// Inserts one row on its own connection and passes the new key back through
        /// rlngWPKRowJustInserted. There is no affected-row check, so after a call that doesn't
        /// throw, the return value reflects only the connection-string result.
        /// </summary>
        public bool InsertRow(dstPortalRegistration.tblPortalRegistrationRow vdrPortalRegistration, ref System.Int64 rlngWPKRowJustInserted)	
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            clsDALPortalRegistrationParameter objclsDALPortalRegistrationParameter = new clsDALPortalRegistrationParameter();

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spInsertPortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                // SetParameter receives cmd by reference together with the row and the Insert
                // operation. The parameter list sent to the procedure comes from there, not from
                // this method.
                objclsDALPortalRegistrationParameter.SetParameter(ref cmd,
                                                     vdrPortalRegistration,
                                                     clsEnum.enmSQLOperation.Insert);
                cmd.Connection = conn;

                conn.Open();
                // ExecuteScalar returns the first column of the first row the procedure selects.
                // The unboxing cast needs that value to be a bigint, so no row, DBNull or another
                // numeric type such as decimal throws. In that case the exception is rethrown
                // below and rlngWPKRowJustInserted stays unchanged.
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        /// <summary>
        /// Runs the same insert on the caller's connection and transaction, so it commits or rolls
        /// back together with the caller's other statements. rcnn must already be open and rtrn
        /// must have been begun on it; this method neither opens, closes, commits nor rolls back.
        /// </summary>
        public bool InsertRow(dstPortalRegistration.tblPortalRegistrationRow vdrPortalRegistration, ref System.Int64 rlngWPKRowJustInserted, ref SqlConnection rcnn, 
                            ref SqlTransaction rtrn) 
        {
            // No connection-string lookup happens here, so a call that doesn't throw always
            // returns true.
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";

            clsDALPortalRegistrationParameter objclsDALPortalRegistrationParameter = new clsDALPortalRegistrationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spInsertPortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                objclsDALPortalRegistrationParameter.SetParameter(ref cmd,
                                                     vdrPortalRegistration,
                                                     clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
				// SqlClient refuses to run a command on a connection with a pending local
				// transaction unless the command's Transaction is that transaction, so this
				// assignment is required.
				cmd.Transaction = rtrn;

                // The scalar must be a bigint, as in the other overload. On any error the
                // exception goes back to the caller, who must roll back rtrn.
                rlngWPKRowJustInserted = (long) cmd.ExecuteScalar();
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        #endregion

        #region Update Row

        /// <summary>
        /// Sends the row's values through SetParameter with the Update operation; which columns are
        /// written and which key picks the row are decided there and in the procedure. Returns
        /// false when zero rows change, for example when the row's key no longer exists.
        /// </summary>
        public bool UpdateRow(dstPortalRegistration.tblPortalRegistrationRow vdrPortalRegistration)
        {
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            string strConnection = "";

            int intRecordAffected = 0;

            clsDALPortalRegistrationParameter objclsDALPortalRegistrationParameter = new clsDALPortalRegistrationParameter();

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccessfullyPassed = objclsConnection.GetConnectionString(ref strConnection);

                using (SqlConnection conn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spUpdatePortalRegistration";
                cmd.CommandText = strSQLStoredProc;
                objclsDALPortalRegistrationParameter.SetParameter(ref cmd,
                                                     vdrPortalRegistration,
                                                     clsEnum.enmSQLOperation.Update);
                cmd.Connection = conn;

                conn.Open();
                intRecordAffected = cmd.ExecuteNonQuery();
                // Only 0 fails. A value of -1 or any positive count returns true, as in the other
                // non-query methods.
                if (intRecordAffected == 0)
                {
                    blnSuccessfullyPassed = false;
                }
                conn.Close();
                }
            }
            catch (SqlException err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            catch (Exception err)
            {
                blnSuccessfullyPassed = false;
                throw err;
            }
            return blnSuccessfullyPassed;
        }

        /// <summary>
        /// Runs the same update inside rtrn on the caller's open connection. A false for zero rows
        /// affected rolls nothing back; the caller decides whether to commit.
        /// </summary>
        public bool UpdateRow(dstPortalRegistration.tblPortalRegistrationRow vdrPortalRegistration, ref SqlConnection rcnn,
                                ref SqlTransaction rtrn )
        {
            // Without a connection-string lookup, the flag can only become false through the
            // zero-row check.
            bool blnSuccessfullyPassed = true;
            string strSQLStoredProc = "";
            int intRecordAffected = 0;

            clsDALPortalRegistrationParameter objclsDALPortalRegistrationParameter =
                                                           new clsDALPortalRegistrationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                strSQLStoredProc = "spUpdatePortalRegistration";
                cmd.CommandText = strSQLStoredProc;

                objclsDALPortalRegistrationParameter.SetParameter(ref cmd,vdrPortalRegistration,
                        clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                // Required for the same reason as in the transactional InsertRow: the command must
                // carry the connection's pending transaction.
                cmd.Transaction = rtrn;

                intRecordAffected = cmd.ExecuteNonQuery();
                if (intRecordAffected == 0)
                {
                    blnSuccessfullyPassed = false;
                }

            }
            catch (SqlException)
            {
                blnSuccessfullyPassed = false;
                // A plain throw keeps the original stack trace. The throw err form in the other
                // methods starts the trace again at that statement.
                throw;
            }
            catch (Exception)
            {
                blnSuccessfullyPassed = false;
                throw;
            }
            return blnSuccessfullyPassed;
        }
        #endregion

        #region Other Methods

        #endregion

        #endregion
    }
}
