/*
 * Wraps a fixed set of stored procedures for the PortalPaySharedPL table so callers can select,
 * insert, update and delete rows without touching ADO.NET directly. Every method except the two
 * transactional overloads follows the same path: it gets a connection string from clsConnection,
 * opens its own SqlConnection inside a using block, runs one stored procedure, and reports through
 * a bool plus ref arguments. Select methods fill a caller-supplied typed DataTable; delete and
 * update methods judge success by the rows-affected count. Exceptions are not swallowed: each
 * catch rethrows, so a false result means "nothing found or changed", not "the call failed". No
 * instance state is shared between calls.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    public class clsDALPortalPaySharedPL
    {
        /// <summary>
        /// Loads the single row whose key is vintPK into the caller's table; returns true when the
        /// table holds at least one row afterwards and false otherwise.
        /// </summary>
        public bool SelectRow(int vintPK, ref dstPortalPaySharedPL.tblPortalPaySharedPLDataTable rdtPortalPaySharedPL) 
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                // The result of GetConnectionString seeds the return value; the method carries on
                // regardless, so a false here survives to the return unless a later step throws.
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                // The using block disposes the connection on every exit, including when
                // ExecuteReader or Load throws, so no connection is left open on the error path.
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spSelect1PortalPaySharedPL";
                    cmd.CommandText = strProcedureName;
                    // The key is sent as a SQL int under the name @lngPK, so the stored procedure
                    // must declare a parameter with that exact name.
                    cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                    cmd.Connection = cnn;
                    cnn.Open();

                    // DataTable.Load adds the reader's rows to whatever the table already holds
                    // (merging on the primary key if one is defined), so the caller should pass an
                    // empty table to get only this key's row.
                    rdtPortalPaySharedPL.Load(cmd.ExecuteReader());

                    // Rows.Count counts rows the table held before Load as well, so a table passed
                    // in with 2 rows returns true even when the procedure finds nothing; only an
                    // empty table that stays empty gives false.
                    if (rdtPortalPaySharedPL.Rows.Count == 0)
                    {
                        blnRetVal = false;
                    }

                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                // Setting the flag here has no effect on the caller, because the exception is
                // rethrown and no value is returned; callers must catch SqlException themselves.
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;

        }

        /// <summary>
        /// Loads every row the procedure returns into the caller's table, with no filter parameter;
        /// true means the table ends up non-empty.
        /// </summary>
        public bool SelectRows(ref dstPortalPaySharedPL.tblPortalPaySharedPLDataTable rdtPortalPaySharedPL)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spSelectAllPortalPaySharedPL";
                    cmd.CommandText = strProcedureName;

                    cmd.Connection = cnn;
                    cnn.Open();

                    // As in SelectRow, Load appends to the existing contents, so calling this
                    // twice with the same table without clearing it doubles the rows unless a
                    // primary key makes Load merge them.
                    rdtPortalPaySharedPL.Load(cmd.ExecuteReader());

                    if (rdtPortalPaySharedPL.Rows.Count == 0)
                    {
                        blnRetVal = false;
                    }

                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;

        }

        /// <summary>
        /// Deletes the row with key vintPK and returns false when the procedure reports that no row
        /// was affected, for example when the key does not exist.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spDelete1PortalPaySharedPL";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                    cmd.Connection = cnn;
                    cnn.Open();
                    // ExecuteNonQuery returns -1 when the procedure turns off row counts, and -1
                    // passes the zero check, so the result is only meaningful if the procedure
                    // reports counts.
                    vintRowsAffected = cmd.ExecuteNonQuery();
                    if (vintRowsAffected == 0)
                    {
                        blnRetVal = false;
                    }
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Runs the delete-all procedure with no parameters; an already empty table yields 0 rows
        /// affected and therefore false, even though nothing went wrong.
        /// </summary>
        public bool DeleteRows()
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spDeleteAllPortalPaySharedPL";
                    cmd.CommandText = strProcedureName;
                    cmd.Connection = cnn;
                    cnn.Open();
                    vintRowsAffected = cmd.ExecuteNonQuery();
                    if (vintRowsAffected == 0)
                    {
                        blnRetVal = false;
                    }
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Inserts one row in its own connection and hands back the new key through
        /// rintPKRowJustInserted; the row's values go to the command through the parameter helper.
        /// </summary>
        public bool InsertRow(dstPortalPaySharedPL.tblPortalPaySharedPLRow vdrPortalPaySharedPL, 
            ref int rintPKRowJustInserted)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            clsDALPortalPaySharedPLParameter objclsDALPortalPaySharedPLParameter = new clsDALPortalPaySharedPLParameter();

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spInsertPortalPaySharedPL";
                    cmd.CommandText = strProcedureName;
                    // The helper receives the command by ref together with the Insert operation,
                    // so the parameter set for inserts can differ from the one built for updates.
                    objclsDALPortalPaySharedPLParameter.SetParameter(ref cmd, vdrPortalPaySharedPL, clsEnum.enmSQLOperation.Insert);
                    cmd.Connection = cnn;
                    cnn.Open();

                    // The procedure must return the new key as an int in the first column of the
                    // first row; a null result or a different numeric type such as decimal makes
                    // this unboxing cast throw.
                    rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;

        }

        /// <summary>
        /// Same insert as above, but run on a caller-owned connection and transaction so it can be
        /// grouped with other writes; the connection must already be open, and this method neither
        /// closes it nor commits or rolls back.
        /// </summary>
        public bool InsertRow(dstPortalPaySharedPL.tblPortalPaySharedPLRow vdrPortalPaySharedPL,
            ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            string strProcedureName;
            bool blnRetVal = true;
            clsDALPortalPaySharedPLParameter objclsDALPortalPaySharedPLParameter = new clsDALPortalPaySharedPLParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcedureName = "spInsertPortalPaySharedPL";
                cmd.CommandText = strProcedureName;
                objclsDALPortalPaySharedPLParameter.SetParameter(ref cmd, vdrPortalPaySharedPL, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // SqlClient requires the command's Transaction to be the pending transaction on
                // rcnn; leaving it unset while rcnn has an open transaction makes execution throw
                // InvalidOperationException.
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;

        }
        
        
        /// <summary>
        /// Updates one row from the typed row's values in its own connection; false means the
        /// procedure changed no rows, such as when the row's key no longer exists.
        /// </summary>
        public bool UpdateRow(dstPortalPaySharedPL.tblPortalPaySharedPLRow vdrPortalPaySharedPL)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;
            clsDALPortalPaySharedPLParameter objclsDALPortalPaySharedPLParameter = new clsDALPortalPaySharedPLParameter();

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spUpdatePortalPaySharedPL";
                    cmd.CommandText = strProcedureName;
                    // The Update operation tells the helper to build the update variant of the
                    // parameter set, which may include parameters the insert variant leaves out.
                    objclsDALPortalPaySharedPLParameter.SetParameter(ref cmd, vdrPortalPaySharedPL, clsEnum.enmSQLOperation.Update);
                    cmd.Connection = cnn;
                    cnn.Open();

                    vintRowsAffected = cmd.ExecuteNonQuery();
                    if (vintRowsAffected == 0)
                    {
                        blnRetVal = false;
                    }
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;

        }

        /// <summary>
        /// Transactional version of UpdateRow: uses the caller's open connection and transaction
        /// and leaves both for the caller to commit or roll back.
        /// </summary>
        public bool UpdateRow(dstPortalPaySharedPL.tblPortalPaySharedPLRow vdrPortalPaySharedPL, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;
            clsDALPortalPaySharedPLParameter objclsDALPortalPaySharedPLParameter = new clsDALPortalPaySharedPLParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcedureName = "spUpdatePortalPaySharedPL";
                cmd.CommandText = strProcedureName;
                objclsDALPortalPaySharedPLParameter.SetParameter(ref cmd, vdrPortalPaySharedPL, clsEnum.enmSQLOperation.Update);
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                vintRowsAffected = cmd.ExecuteNonQuery();
                if (vintRowsAffected == 0)
                {
                    blnRetVal = false;
                }
            }
            catch (SqlException)
            {
                blnRetVal = false;
                // A bare throw rethrows the caught exception unchanged, so the caller can roll
                // back rtrn when the update fails.
                throw;
            }
            catch (Exception)
            {
                blnRetVal = false;
                throw;
            }

            return blnRetVal;

        }


        public bool SelectByFKPay(int vintFK, ref dstPortalPaySharedPL.tblPortalPaySharedPLDataTable rdtPortalPaySharedPL)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spSelectByFKForPortalPaySharedPLByPay";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    cmd.Connection = cnn;
                    cnn.Open();

                    rdtPortalPaySharedPL.Load(cmd.ExecuteReader());

                    if (rdtPortalPaySharedPL.Rows.Count == 0)
                    {
                        blnRetVal = false;
                    }

                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }



        public bool SelectByWFKPay(int vintWFK, ref dstPortalPaySharedPL.tblPortalPaySharedPLDataTable rdtPortalPaySharedPL)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spSelectByWFKForPortalPaySharedPLByPortalPay";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                    cmd.Connection = cnn;
                    cnn.Open();

                    rdtPortalPaySharedPL.Load(cmd.ExecuteReader());

                    if (rdtPortalPaySharedPL.Rows.Count == 0)
                    {
                        blnRetVal = false;
                    }

                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }


        /// <summary>
        /// Loads rows linked to one PartnerDetails key; true means the table holds at least one row
        /// afterwards.
        /// </summary>
        public bool SelectByFKPartnerDetails(int vintFK, ref dstPortalPaySharedPL.tblPortalPaySharedPLDataTable rdtPortalPaySharedPL)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spSelectByFKForPortalPaySharedPLByPartnerDetails";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    cmd.Connection = cnn;
                    cnn.Open();

                    rdtPortalPaySharedPL.Load(cmd.ExecuteReader());

                    if (rdtPortalPaySharedPL.Rows.Count == 0)
                    {
                        blnRetVal = false;
                    }

                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }

            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Deletes every row tied to one Pay foreign key; a key with no child rows returns false,
        /// which callers deleting a parent first may need to treat as normal.
        /// </summary>
        public bool DeleteByFKPay(int vintFK)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spDeleteByFKForPortalPaySharedPLByPay";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    cmd.Connection = cnn;
                    cnn.Open();
                    vintRowsAffected = cmd.ExecuteNonQuery();
                    if (vintRowsAffected == 0)
                    {
                        blnRetVal = false;
                    }
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Deletes all rows tied to one PartnerDetails key, with the same zero-rows-means-false
        /// rule as DeleteByFKPay.
        /// </summary>
        public bool DeleteByFKPartnerDetails(int vintFK)
        {
            string strConnString = "";
            string strProcedureName;
            bool blnRetVal = true;
            int vintRowsAffected = 0;

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnRetVal = objclsConnection.GetConnectionString(ref strConnString);
                using (SqlConnection cnn = new SqlConnection(strConnString))
                {
                    SqlCommand cmd = new SqlCommand();
                    cmd.CommandType = CommandType.StoredProcedure;
                    strProcedureName = "spDeleteByFKForPortalPaySharedPLByPartnerDetails";
                    cmd.CommandText = strProcedureName;
                    cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    cmd.Connection = cnn;
                    cnn.Open();
                    vintRowsAffected = cmd.ExecuteNonQuery();
                    if (vintRowsAffected == 0)
                    {
                        blnRetVal = false;
                    }
                    cnn.Close();
                }
            }
            catch (SqlException se)
            {
                blnRetVal = false;
                throw se;
            }
            catch (Exception ex)
            {
                blnRetVal = false;
                throw ex;
            }

            return blnRetVal;
        }

    }
}
