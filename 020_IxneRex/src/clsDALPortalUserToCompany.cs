/*
 * Runs the stored procedures for portal-user-to-company rows on SQL Server. Results load into a
 * typed tblPortalUserToCompany table that the caller passes in, and write outcomes come back as a
 * bool. Each standalone method fetches a connection string from clsConnection, opens a private
 * SqlConnection in a using block, executes one procedure and closes it. The overloads taking rcnn
 * and rtrn enlist in the caller's open transaction and never open, commit or close it. Inserts and
 * updates let clsDALPortalUserToCompanyParameter.SetParameter bind the row's values under an
 * Insert or Update flag, and the WFK lookups and deletes send a long key as BigInt.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Has no fields, so each call is independent and an instance needs no setup or call order
    /// before use.
    /// </summary>
    public class clsDALPortalUserToCompany
    {
        /// <summary>
        /// Fills rdtPortalUserToCompany with what spSelect1PortalUserToCompany returns for vlngWPK.
        /// Returns false when the table holds no rows after loading.
        /// </summary>
        public bool SelectRow(long vlngWPK, 
            ref dstPortalUserToCompany.tblPortalUserToCompanyDataTable rdtPortalUserToCompany)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                // The value from GetConnectionString becomes the starting result, and nothing
                // later sets it back to true. A false from the lookup is therefore returned even
                // if the select finds rows.
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                // Disposal at the end of the using block closes the connection on every exit,
                // including exceptions thrown before the explicit Close.
                using (SqlConnection cnnSelect1PortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelect1PortalUserToCompany = new SqlCommand();
                cmdSelect1PortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelect1PortalUserToCompany";
                cmdSelect1PortalUserToCompany.CommandText = stSQLString;            
                // The parameter name and BigInt type must agree with the procedure's declaration,
                // and the long argument fits BigInt with no conversion.
                cmdSelect1PortalUserToCompany.Parameters.Add
                    ("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmdSelect1PortalUserToCompany.Connection = cnnSelect1PortalUserToCompany;
                cnnSelect1PortalUserToCompany.Open();
                SqlDataReader rdrSelect1PortalUserToCompany = cmdSelect1PortalUserToCompany.ExecuteReader();
                // Load adds the reader's rows to the caller's table without clearing it, merging
                // rows that share a primary key if the table defines one.
                rdtPortalUserToCompany.Load(rdrSelect1PortalUserToCompany);
                // The test looks at the table's total row count. For example, if 2 rows remain
                // from an earlier call and the procedure returns 0, the count is 2 and the method
                // returns true.
                if (rdtPortalUserToCompany.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelect1PortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                // Errors are rethrown, not reported as false, so a false return always means an
                // empty table or a failed lookup, never an exception.
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Loads all rows from spSelectAllPortalUserToCompany, which takes no parameters. Returns
        /// false only if the table is still empty afterwards.
        /// </summary>
        public bool SelectRows(
            ref dstPortalUserToCompany.tblPortalUserToCompanyDataTable rdtPortalUserToCompany)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectAllPortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectAllPortalUserToCompany = new SqlCommand();
                cmdSelectAllPortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectAllPortalUserToCompany";
                cmdSelectAllPortalUserToCompany.CommandText = stSQLString;
                cmdSelectAllPortalUserToCompany.Connection = cnnSelectAllPortalUserToCompany;
                cnnSelectAllPortalUserToCompany.Open();
                SqlDataReader rdrSelectAllPortalUserToCompany = cmdSelectAllPortalUserToCompany.ExecuteReader();
                rdtPortalUserToCompany.Load(rdrSelectAllPortalUserToCompany);
                if (rdtPortalUserToCompany.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectAllPortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Removes the row keyed by vlngWPK through spDelete1PortalUserToCompany. Returns false
        /// when the procedure reports no affected rows.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDelete1PortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDelete1PortalUserToCompany = new SqlCommand();
                cmdDelete1PortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDelete1PortalUserToCompany";
                cmdDelete1PortalUserToCompany.CommandText = stSQLString;
                cmdDelete1PortalUserToCompany.Parameters.Add
                    ("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmdDelete1PortalUserToCompany.Connection = cnnDelete1PortalUserToCompany;
                cnnDelete1PortalUserToCompany.Open();
                intRowAffected = cmdDelete1PortalUserToCompany.ExecuteNonQuery();
                // Only exactly 0 is treated as failure. A -1 from ExecuteNonQuery, which SqlClient
                // reports when row counts are suppressed, passes as success.
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDelete1PortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Calls spDeleteAllPortalUserToCompany with no parameters. It reports false rather than
        /// success when the procedure says 0 rows were affected.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDeleteAllPortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteAllPortalUserToCompany = new SqlCommand();
                cmdDeleteAllPortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteAllPortalUserToCompany";
                cmdDeleteAllPortalUserToCompany.CommandText = stSQLString;
                cmdDeleteAllPortalUserToCompany.Connection = cnnDeleteAllPortalUserToCompany;
                cnnDeleteAllPortalUserToCompany.Open();
                intRowAffected = cmdDeleteAllPortalUserToCompany.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteAllPortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Inserts vdrPortalUserToCompany on its own connection and writes the new key into
        /// rlngWPKRowJustInserted. If the insert throws, the caller's variable keeps its previous
        /// value.
        /// </summary>
        public bool InsertRow(dstPortalUserToCompany.tblPortalUserToCompanyRow vdrPortalUserToCompany, 
            ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            // Because the helper is constructed before the try, a failure in its constructor skips
            // the catch blocks and propagates unchanged.
            clsDALPortalUserToCompanyParameter DALPortalUserToCompanyParameter = new clsDALPortalUserToCompanyParameter();

            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnInsertPortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdInsertPortalUserToCompany = new SqlCommand();
                cmdInsertPortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spInsertPortalUserToCompany";
                cmdInsertPortalUserToCompany.CommandText = stSQLString;
                // The helper receives the command by ref, the row and the Insert flag, and binds
                // the procedure's parameters. UpdateRow passes the Update flag to the same helper.
                DALPortalUserToCompanyParameter.SetParameter(
                    ref cmdInsertPortalUserToCompany,
                    vdrPortalUserToCompany,
                    clsEnum.enmSQLOperation.Insert);
                cmdInsertPortalUserToCompany.Connection = cnnInsertPortalUserToCompany;
                cnnInsertPortalUserToCompany.Open();
                // The scalar must be a boxed Int64. A null, DBNull or another numeric type such as
                // decimal makes the cast throw, and that exception is rethrown by the catch blocks
                // below.
                rlngWPKRowJustInserted =
                (Int64)cmdInsertPortalUserToCompany.ExecuteScalar();
                cnnInsertPortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            // Inserts skip any affected-row test, so the result is false only when
            // GetConnectionString returned false.
            return blnSuccess;
        }
        /// <summary>
        /// Transactional insert. The caller supplies an already open rcnn and an rtrn begun on it,
        /// then later commits or rolls back and closes the connection. This method only runs the
        /// command.
        /// </summary>
        public bool InsertRow(dstPortalUserToCompany.tblPortalUserToCompanyRow vdrPortalUserToCompany,
            ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            clsDALPortalUserToCompanyParameter DALPortalUserToCompanyParameter = new clsDALPortalUserToCompanyParameter();

            try
            {
                SqlCommand cmdInsertPortalUserToCompany = new SqlCommand();
                cmdInsertPortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spInsertPortalUserToCompany";
                cmdInsertPortalUserToCompany.CommandText = stSQLString;
                DALPortalUserToCompanyParameter.SetParameter(
                    ref cmdInsertPortalUserToCompany,
                    vdrPortalUserToCompany,
                    clsEnum.enmSQLOperation.Insert);
                cmdInsertPortalUserToCompany.Connection = rcnn;
                // SqlClient requires a command on a connection with an active local transaction to
                // carry that same transaction. Leaving this out makes ExecuteScalar throw.
                cmdInsertPortalUserToCompany.Transaction = rtrn;
                rlngWPKRowJustInserted =
                (Int64)cmdInsertPortalUserToCompany.ExecuteScalar();
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            // No connection-string lookup happens here, so the result is true whenever
            // ExecuteScalar finishes and the cast succeeds.
            return blnSuccess;
        }
        /// <summary>
        /// Passes vdrPortalUserToCompany to spUpdatePortalUserToCompany on its own connection.
        /// Returns false if the procedure reports 0 affected rows.
        /// </summary>
        public bool UpdateRow(
            dstPortalUserToCompany.tblPortalUserToCompanyRow vdrPortalUserToCompany)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            clsDALPortalUserToCompanyParameter DALPortalUserToCompanyParameter = new clsDALPortalUserToCompanyParameter();

            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnUpdatePortalUserToCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdUpdatePortalUserToCompany = new SqlCommand();
                cmdUpdatePortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spUpdatePortalUserToCompany";
                cmdUpdatePortalUserToCompany.CommandText = stSQLString;
                DALPortalUserToCompanyParameter.SetParameter(
                    ref cmdUpdatePortalUserToCompany, 
                    vdrPortalUserToCompany,
                    clsEnum.enmSQLOperation.Update);
                cmdUpdatePortalUserToCompany.Connection = cnnUpdatePortalUserToCompany;
                cnnUpdatePortalUserToCompany.Open();
                // The row count comes from the procedure. A count of 0 usually means no stored row
                // matched the values the helper bound.
                intRowAffected = cmdUpdatePortalUserToCompany.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnUpdatePortalUserToCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Update overload for use inside the caller's transaction. rcnn must already be open, and
        /// rtrn is the transaction the command joins.
        /// </summary>
        public bool UpdateRow(
            dstPortalUserToCompany.tblPortalUserToCompanyRow vdrPortalUserToCompany, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            int intRowAffected = 0;
            clsDALPortalUserToCompanyParameter DALPortalUserToCompanyParameter = new clsDALPortalUserToCompanyParameter();

            try
            {
                SqlCommand cmdUpdatePortalUserToCompany = new SqlCommand();
                cmdUpdatePortalUserToCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spUpdatePortalUserToCompany";
                cmdUpdatePortalUserToCompany.CommandText = stSQLString;
                DALPortalUserToCompanyParameter.SetParameter(
                    ref cmdUpdatePortalUserToCompany,
                    vdrPortalUserToCompany, 
                    clsEnum.enmSQLOperation.Update);
                cmdUpdatePortalUserToCompany.Connection = rcnn;
                cmdUpdatePortalUserToCompany.Transaction = rtrn;
                intRowAffected = cmdUpdatePortalUserToCompany.ExecuteNonQuery();
                // A false here leaves the transaction untouched. The caller holding rtrn chooses
                // whether to commit or roll back.
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // The bare throw passes on the original exception with its stack trace.
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Loads the rows that spSelectByWFKForPortalUserToCompanyByPortalCompany returns for the
        /// long key vlngWFK. Rows are added to the caller's table, and the result is false when the
        /// table ends up empty.
        /// </summary>
        public bool SelectByWFKPortalCompany(long vlngWFK,
            ref dstPortalUserToCompany.tblPortalUserToCompanyDataTable rdtPortalUserToCompany)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectByWFKForPortalUserToCompanyByPortalCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectByWFKForPortalUserToCompanyByPortalCompany = new SqlCommand();
                cmdSelectByWFKForPortalUserToCompanyByPortalCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectByWFKForPortalUserToCompanyByPortalCompany";
                cmdSelectByWFKForPortalUserToCompanyByPortalCompany.CommandText = stSQLString;
                cmdSelectByWFKForPortalUserToCompanyByPortalCompany.Parameters.Add
                    ("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;
                cmdSelectByWFKForPortalUserToCompanyByPortalCompany.Connection = cnnSelectByWFKForPortalUserToCompanyByPortalCompany;
                cnnSelectByWFKForPortalUserToCompanyByPortalCompany.Open();
                SqlDataReader rdrSelectByWFKForPortalUserToCompanyByPortalCompany = cmdSelectByWFKForPortalUserToCompanyByPortalCompany.ExecuteReader();
                rdtPortalUserToCompany.Load(rdrSelectByWFKForPortalUserToCompanyByPortalCompany);
                if (rdtPortalUserToCompany.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectByWFKForPortalUserToCompanyByPortalCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Same flow as SelectByWFKPortalCompany, but runs
        /// spSelectByWFKForPortalUserToCompanyByPortalUser for vlngWFK.
        /// </summary>
        public bool SelectByWFKPortalUser(long vlngWFK,
            ref dstPortalUserToCompany.tblPortalUserToCompanyDataTable rdtPortalUserToCompany)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectByWFKForPortalUserToCompanyByPortalUser = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectByWFKForPortalUserToCompanyByPortalUser = new SqlCommand();
                cmdSelectByWFKForPortalUserToCompanyByPortalUser.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectByWFKForPortalUserToCompanyByPortalUser";
                cmdSelectByWFKForPortalUserToCompanyByPortalUser.CommandText = stSQLString;
                cmdSelectByWFKForPortalUserToCompanyByPortalUser.Parameters.Add
                    ("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;
                cmdSelectByWFKForPortalUserToCompanyByPortalUser.Connection = cnnSelectByWFKForPortalUserToCompanyByPortalUser;
                cnnSelectByWFKForPortalUserToCompanyByPortalUser.Open();
                SqlDataReader rdrSelectByWFKForPortalUserToCompanyByPortalUser = cmdSelectByWFKForPortalUserToCompanyByPortalUser.ExecuteReader();
                rdtPortalUserToCompany.Load(rdrSelectByWFKForPortalUserToCompanyByPortalUser);
                if (rdtPortalUserToCompany.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectByWFKForPortalUserToCompanyByPortalUser.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Deletes through spDeleteByWFKForPortalUserToCompanyByPortalCompany with the long key
        /// vlngWFK, on a connection of its own and outside any transaction.
        /// </summary>
        public bool DeleteByWFKPortalCompany(long vlngWFK)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDeleteByWFKForPortalUserToCompanyByPortalCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteByWFKForPortalUserToCompanyByPortalCompany = new SqlCommand();
                cmdDeleteByWFKForPortalUserToCompanyByPortalCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteByWFKForPortalUserToCompanyByPortalCompany";
                cmdDeleteByWFKForPortalUserToCompanyByPortalCompany.CommandText = stSQLString;
                cmdDeleteByWFKForPortalUserToCompanyByPortalCompany.Parameters.Add
                    ("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;
                cmdDeleteByWFKForPortalUserToCompanyByPortalCompany.Connection = cnnDeleteByWFKForPortalUserToCompanyByPortalCompany;
                cnnDeleteByWFKForPortalUserToCompanyByPortalCompany.Open();
                intRowAffected = cmdDeleteByWFKForPortalUserToCompanyByPortalCompany.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteByWFKForPortalUserToCompanyByPortalCompany.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Deletes through spDeleteByWFKForPortalUserToCompanyByPortalUser for vlngWFK. The result
        /// follows the affected-row count returned below.
        /// </summary>
        public bool DeleteByWFKPortalUser(long vlngWFK)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDeleteByWFKForPortalUserToCompanyByPortalUser = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteByWFKForPortalUserToCompanyByPortalUser = new SqlCommand();
                cmdDeleteByWFKForPortalUserToCompanyByPortalUser.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteByWFKForPortalUserToCompanyByPortalUser";
                cmdDeleteByWFKForPortalUserToCompanyByPortalUser.CommandText = stSQLString;
                cmdDeleteByWFKForPortalUserToCompanyByPortalUser.Parameters.Add
                    ("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;
                cmdDeleteByWFKForPortalUserToCompanyByPortalUser.Connection = cnnDeleteByWFKForPortalUserToCompanyByPortalUser;
                cnnDeleteByWFKForPortalUserToCompanyByPortalUser.Open();
                intRowAffected = cmdDeleteByWFKForPortalUserToCompanyByPortalUser.ExecuteNonQuery();
                // A key with nothing to delete makes the procedure report 0 rows, which is
                // returned as false. Any non-zero count, including -1, returns true.
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteByWFKForPortalUserToCompanyByPortalUser.Close();
                }
            }
            catch (SqlException SQLException)
            {
                blnSuccess = false;
                throw SQLException;
            }
            catch (Exception Exception)
            {
                blnSuccess = false;
                throw Exception;
            }
            return blnSuccess;
        }
    }
}
