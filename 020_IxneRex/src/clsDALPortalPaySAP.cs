/*
 * Wraps stored procedures for the portal SAP pay table, keyed by an int. It reads one row, all
 * rows, or the rows matching a foreign key or a WFK value into a typed data table. It deletes one
 * row, all rows, or all rows for a foreign key, and it inserts or updates a row through a
 * parameter helper. Methods without connection arguments open a connection from clsConnection's
 * string inside a using block, which disposes it on every exit. The insert and update overloads
 * with a connection and transaction run on the caller's open connection and leave commit, rollback
 * and closing to the caller. Reads, deletes and updates return false when nothing was found or
 * affected, and exceptions are rethrown.
 */
namespace IxneRex
{
    using IxneRex.Datasets.Standard;
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Has no fields; each call builds its own clsConnection, command and parameter helper.
    /// </summary>
    public class clsDALPortalPaySAP
    {
        /// <summary>
        /// Loads the row keyed by vintPK into rdtPortalPaySAP. Returns true only when the
        /// connection string lookup succeeded and the table holds a row afterwards. Rows already in
        /// the table count toward the check, so pass an empty table.
        /// </summary>
        public bool SelectRow(int vintPK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                // A false from the lookup sticks, because the zero-row check below can only set
                // false and never restores true.
                blnSuccess = cls.GetConnectionString(ref strConnection);
                // The using block disposes the connection on any exit, including an exception
                // thrown before the Close call further down.
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelect1PortalPaySAP";
                cmd.CommandText = strCommand;
                // The parameter is named @lngPK but typed Int, matching the int key.
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // Load copies the procedure's result rows into the typed table before the count is
                // checked.
                rdtPortalPaySAP.Load(cmd.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                // Exceptions leave by rethrow, so a false return never signals an error; callers
                // must catch exceptions to see failures.
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Loads every row the procedure returns into rdtPortalPaySAP. An empty result gives false
        /// rather than an exception.
        /// </summary>
        public bool SelectRows(ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelectAllPortalPaySAP";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPaySAP.Load(cmd.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes the row keyed by vintPK. The count that ExecuteNonQuery returns decides the
        /// result, so a missing key gives false.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intDeletedRows = 0;
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spDelete1PortalPaySAP";
                cmd.CommandText = strCommand;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // If the procedure suppresses row counts, ExecuteNonQuery returns -1, which is not
                // zero and reads as success.
                intDeletedRows = cmd.ExecuteNonQuery();
                if (intDeletedRows == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Removes the rows in one procedure call. If a first call empties the table, a second call
        /// deletes zero rows and returns false.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intDeletedRows = 0;
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spDeleteAllPortalPaySAP";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;
                cnn.Open();
                intDeletedRows = cmd.ExecuteNonQuery();
                if (intDeletedRows == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Inserts on its own connection and returns the new key in rintPKRowJustInserted. No row
        /// count is checked, so the return value reflects only the connection string lookup.
        /// </summary>
        public bool InsertRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref int rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            clsDALPortalPaySAPParameter clsParameter = new clsDALPortalPaySAPParameter();
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spInsertPortalPaySAP";
                cmd.CommandText = strCommand;
                // The helper copies the row's values onto cmd as parameters; the operation
                // argument lets one helper serve both insert and update.
                clsParameter.SetParameter(ref cmd, vdrPortalPaySAP, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                // The cast unboxes the scalar, so the procedure's first column must come back as
                // an int. A bigint, a null or no row at all throws here, and the exception is
                // rethrown below.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Runs the insert on the caller's rcnn inside rtrn. The connection must already be open
        /// and the transaction begun, and nothing here opens, closes, commits or rolls back. This
        /// lets the insert share a transaction with other writes.
        /// </summary>
        public bool InsertRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strCommand = "";
            clsDALPortalPaySAPParameter clsParameter = new clsDALPortalPaySAPParameter();
            try
            {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spInsertPortalPaySAP";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalPaySAP, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // SqlClient refuses to execute on a connection with a pending local transaction
                // unless the command is enlisted in it, so this assignment is required.
                cmd.Transaction = rtrn;
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Writes the row's values through the update procedure on its own connection. Zero
        /// affected rows, for example when the key is no longer present, gives false.
        /// </summary>
        public bool UpdateRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intAffectedRows = 0;
            clsDALPortalPaySAPParameter clsParameter = new clsDALPortalPaySAPParameter();
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spUpdatePortalPaySAP";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalPaySAP, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                intAffectedRows = cmd.ExecuteNonQuery();
                if (intAffectedRows == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Transactional update on the caller's rcnn and rtrn. A false result leaves rtrn
        /// untouched, so the caller decides whether a missing row should roll back the batch.
        /// </summary>
        public bool UpdateRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strCommand = "";
            int intAffectedRows = 0;
            clsDALPortalPaySAPParameter clsParameter = new clsDALPortalPaySAPParameter();
            try
            {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spUpdatePortalPaySAP";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalPaySAP, clsEnum.enmSQLOperation.Update);
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                // The count is taken inside rtrn, so it already sees rows inserted earlier in the
                // same transaction but not yet committed.
                intAffectedRows = cmd.ExecuteNonQuery();
                if (intAffectedRows == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // throw; passes the exception on unchanged and leaves the rollback of rtrn to the
                // caller.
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
        /// Loads every row whose foreign key equals vintFK, using the procedure named for the Pay
        /// relation. Zero matches give false, and rows already in the table count toward the check.
        /// </summary>
        public bool SelectByFKPay(int vintFK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelectByFKForPortalPaySAPByPay";
                cmd.CommandText = strCommand;
                // Sent as @lngFK and typed Int to match the int argument.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPaySAP.Load(cmd.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        public bool SelectByWFKPay(int vintWFK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelectByWFKForPortalPaySAPByPortalPay";
                cmd.CommandText = strCommand;
                cmd.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPaySAP.Load(cmd.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes every row whose foreign key equals vintFK in one call. It is true when at least
        /// one row was removed: a key with three rows gives a count of 3 and true, and a key with
        /// none gives 0 and false.
        /// </summary>
        public bool DeleteByFKPay(int vintFK)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intDeletedRows = 0;
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spDeleteByFKForPortalPaySAPByPay";
                cmd.CommandText = strCommand;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                // A procedure that suppresses row counts makes this -1, which the zero check
                // treats as success.
                intDeletedRows = cmd.ExecuteNonQuery();
                if (intDeletedRows == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                throw e;
            }
            return blnSuccess;
        }
    }
}
