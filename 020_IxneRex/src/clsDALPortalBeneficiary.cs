/*
 * Wraps stored procedures for the portal beneficiary table: reading one row by key or all rows
 * into a typed data table, deleting one or all rows, and inserting or updating a row whose values
 * a parameter helper copies onto the command. Methods without connection arguments build a
 * connection from the string clsConnection supplies, open it, and close it in a finally block. The
 * insert and update overloads that take a connection and transaction run on the caller's open
 * connection and leave commit, rollback and closing to the caller. Reads, deletes and updates
 * return false when nothing was found or affected, and every method rethrows exceptions.
 */
namespace IxneRex
{
    using IxneRex.Datasets.Standard;
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Has no fields; each call creates its own clsConnection, command and parameter helper, so
    /// calls share no state through an instance.
    /// </summary>
    public class clsDALPortalBeneficiary
    {
        /// <summary>
        /// Fills rdtPortalBeneficiary with the row keyed by vlngWPK and returns true when the table
        /// holds at least one row afterwards. Rows.Count also counts rows already in the table, so
        /// pass an empty table if the result should reflect only this lookup.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalBeneficiary.tblPortalBeneficiaryDataTable rdtPortalBeneficiary)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                // The connection string lookup seeds the result, and the later checks can only set
                // it to false. A false here therefore carries through to the return even if the
                // query finds rows.
                blnSuccess = cls.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelect1PortalBeneficiary";
                cmd.CommandText = strCommand;
                // The key is sent as a bigint parameter, matching the long argument.
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    // Load copies the procedure's result rows into the typed table before the
                    // count is checked.
                    rdtPortalBeneficiary.Load(cmd.ExecuteReader());
                    if (rdtPortalBeneficiary.Rows.Count == 0)
                    {
                        blnSuccess = false;
                    }
                }
                finally
                {
                    // Closing in finally releases the connection even when the read throws, and
                    // the exception still reaches the outer catch.
                    cnn.Close();
                }
            }
            catch (SqlException e)
            {
                // Exceptions leave by rethrow, so a false return never signals an error. Callers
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
        /// Same flow as SelectRow without a key parameter: it loads every row the procedure
        /// returns. An empty result gives false rather than an exception.
        /// </summary>
        public bool SelectRows(ref dstPortalBeneficiary.tblPortalBeneficiaryDataTable rdtPortalBeneficiary)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spSelectAllPortalBeneficiary";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    rdtPortalBeneficiary.Load(cmd.ExecuteReader());
                    if (rdtPortalBeneficiary.Rows.Count == 0)
                    {
                        blnSuccess = false;
                    }
                }
                finally
                {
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
        /// Deletes the row keyed by vlngWPK. The count that ExecuteNonQuery returns decides the
        /// result, so a key with no row gives false, not an exception.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intDeletedRows = 0;
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spDelete1PortalBeneficiary";
                cmd.CommandText = strCommand;
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    // If the procedure suppresses row counts, ExecuteNonQuery returns -1, which is
                    // not zero and so reads as success.
                    intDeletedRows = cmd.ExecuteNonQuery();
                    if (intDeletedRows == 0)
                    {
                        blnSuccess = false;
                    }
                }
                finally
                {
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
        /// Removes the rows through one procedure call. If the table is already empty, zero rows
        /// are deleted, so a second call right after one that emptied the table returns false.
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
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spDeleteAllPortalBeneficiary";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    intDeletedRows = cmd.ExecuteNonQuery();
                    if (intDeletedRows == 0)
                    {
                        blnSuccess = false;
                    }
                }
                finally
                {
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
        /// Inserts the row on a connection of its own and passes the new key back through
        /// rlngWPKRowJustInserted. No row count is checked, so the return value reflects only the
        /// connection string lookup.
        /// </summary>
        public bool InsertRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            clsDALPortalBeneficiaryParameter clsParameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spInsertPortalBeneficiary";
                cmd.CommandText = strCommand;
                // The helper copies the row's values onto cmd as parameters; passing the operation
                // lets one helper serve both insert and update.
                clsParameter.SetParameter(ref cmd, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    // ExecuteScalar returns the first column of the first row, and the cast
                    // unboxes it. The procedure must therefore return a bigint there; a null, no
                    // row or another type throws here, and the exception is rethrown below.
                    rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
                }
                finally
                {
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
        /// Runs the same insert on rcnn inside rtrn. The connection must already be open and the
        /// transaction begun. This method neither opens, closes, commits nor rolls back, so several
        /// inserts and updates can share one transaction.
        /// </summary>
        public bool InsertRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strCommand = "";
            clsDALPortalBeneficiaryParameter clsParameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spInsertPortalBeneficiary";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // SqlClient refuses to run a command on a connection with a pending local
                // transaction unless the command is enlisted in it, so this assignment is
                // required.
                cmd.Transaction = rtrn;
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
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
        /// Writes the row's values through the update procedure. Zero affected rows, for example
        /// when the row's key is no longer in the table, gives false.
        /// </summary>
        public bool UpdateRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary)
        {
            bool blnSuccess = true;
            string strCommand = "";
            string strConnection = "";
            int intAffectedRows = 0;
            clsDALPortalBeneficiaryParameter clsParameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spUpdatePortalBeneficiary";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                try
                {
                    intAffectedRows = cmd.ExecuteNonQuery();
                    if (intAffectedRows == 0)
                    {
                        blnSuccess = false;
                    }
                }
                finally
                {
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
        /// Transactional update on the caller's rcnn and rtrn. A false result leaves rtrn open, so
        /// the caller decides whether a missing row should roll back the whole batch.
        /// </summary>
        public bool UpdateRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strCommand = "";
            int intAffectedRows = 0;
            clsDALPortalBeneficiaryParameter clsParameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                SqlCommand cmd = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                strCommand = "spUpdatePortalBeneficiary";
                cmd.CommandText = strCommand;
                clsParameter.SetParameter(ref cmd, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Update);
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
                // throw; rethrows the caught exception unchanged and leaves the rollback of rtrn
                // to the caller.
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
    }
}
