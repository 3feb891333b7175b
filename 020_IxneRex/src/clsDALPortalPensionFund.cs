/*
 * Runs the stored procedures behind the portal pension fund table, so callers can read, insert,
 * update and delete rows through a typed DataTable and a typed row. Each method without connection
 * arguments asks clsConnection for a connection string, opens its own SqlConnection inside a using
 * block, runs one procedure and lets the block dispose the connection. The insert and update
 * overloads that take a connection and transaction run on the caller's connection instead, so
 * several writes can share one transaction. Row values for inserts and updates are turned into
 * command parameters by clsDALPortalPensionFundParameter.SetParameter. Results come back as a
 * bool, false mostly when nothing was read or affected, while every error is rethrown.
 */
namespace IxneRex
{
    using System;
    using System.Data.SqlClient;
    using System.Data;
    
    
    /// <summary>
    /// Holds no fields, so one instance can serve any number of calls; each method builds a fresh
    /// command and, where it owns one, a fresh connection.
    /// </summary>
    public class clsDALPortalPensionFund
    {
        
        /// <summary>
        /// Loads the row whose key is vlngWPK into the caller's table and returns false when the
        /// table ends up with no rows.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundDataTable rdtPortalPensionFund)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                // The result of GetConnectionString seeds blnValue, and later steps only ever set
                // it to false, so a false here is returned even when the query finds rows.
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spSelect1PortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    pCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    // DataTable.Load adds to rows already in the table, merging on a primary key
                    // if one is defined. The count below therefore includes old rows: a table
                    // holding 2 rows before a call that finds nothing still has 2, and the method
                    // returns true. Callers who need a found/not-found answer pass an empty table.
                    rdtPortalPensionFund.Load(pCommand.ExecuteReader());
                    if ((rdtPortalPensionFund.Rows.Count == 0))
                    {
                        blnValue = false;
                    }
                    // Close is reached only on success; when an exception leaves the block, the
                    // using statement still disposes and so closes the connection.
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                // The exception is rethrown, so on failure callers get the exception rather than a
                // false result.
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Runs the select-all procedure with no parameters into the caller's table; the same
        /// seeding and load rules as SelectRow apply.
        /// </summary>
        public bool SelectRows(ref IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundDataTable rdtPortalPensionFund)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spSelectAllPortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    rdtPortalPensionFund.Load(pCommand.ExecuteReader());
                    // With an empty starting table, false means the procedure returned no rows at
                    // all.
                    if ((rdtPortalPensionFund.Rows.Count == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Deletes the row with key vlngWPK and returns false when the procedure reports that no
        /// row was affected.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spDelete1PortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    pCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    // ExecuteNonQuery returns the affected-row count. Only exactly 0 gives false,
                    // so -1, which SQL Server reports when the procedure turns row counts off,
                    // counts as success.
                    intResult = pCommand.ExecuteNonQuery();
                    if ((intResult == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Runs the delete-all procedure with no filter; false means nothing was deleted, for
        /// example because the table was already empty.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spDeleteAllPortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    intResult = pCommand.ExecuteNonQuery();
                    // Deleting 5 rows gives intResult 5 and a true result.
                    if ((intResult == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Inserts the row and hands the new key back through rlngWPKRowJustInserted. There is no
        /// affected-row check, so the returned bool reflects only GetConnectionString.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundRow vdrPortalPensionFund, ref long rlngWPKRowJustInserted)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            IxneRex.clsDALPortalPensionFundParameter pobjPortalPensionFundParameter = new IxneRex.clsDALPortalPensionFundParameter();
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spInsertPortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    // SetParameter receives the command by ref and fills its parameters from the
                    // row in Insert mode; it has to run before ExecuteScalar.
                    pobjPortalPensionFundParameter.SetParameter(ref pCommand, vdrPortalPensionFund, IxneRex.clsEnum.enmSQLOperation.Insert);
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    // ExecuteScalar returns the first column of the first row the procedure
                    // selects, and the cast unboxes it, so it must be a bigint. No result set or a
                    // null gives a NullReferenceException, and DBNull or another numeric type
                    // gives an InvalidCastException, both rethrown below. When the call throws,
                    // rlngWPKRowJustInserted keeps its incoming value.
                    rlngWPKRowJustInserted = (long)pCommand.ExecuteScalar();
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Inserts inside the caller's transaction. The caller opens rcnn beforehand and commits or
        /// rolls back rtrn and closes rcnn afterwards, since this method does none of these;
        /// neither ref argument is reassigned.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundRow vdrPortalPensionFund, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnValue = true;
            string strProcedure = "";
            IxneRex.clsDALPortalPensionFundParameter pobjPortalPensionFundParameter = new IxneRex.clsDALPortalPensionFundParameter();
            try
            {
                SqlCommand pCommand = new SqlCommand();
                pCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spInsertPortalPensionFund";
                pCommand.CommandText = strProcedure;
                pobjPortalPensionFundParameter.SetParameter(ref pCommand, vdrPortalPensionFund, IxneRex.clsEnum.enmSQLOperation.Insert);
                pCommand.Connection = rcnn;
                // SqlClient rejects a command on a connection with a pending local transaction
                // unless Transaction is that transaction, so rtrn must be the one begun on rcnn.
                pCommand.Transaction = rtrn;
                // The same scalar rules as the other overload apply. An exception leaves rtrn
                // pending for the caller to roll back.
                rlngWPKRowJustInserted = (long)pCommand.ExecuteScalar();
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Updates the stored row from the given row on a connection of its own and returns false
        /// when no row was affected.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundRow vdrPortalPensionFund)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            int intResult = 0;
            IxneRex.clsDALPortalPensionFundParameter pobjPortalPensionFundParameter = new IxneRex.clsDALPortalPensionFundParameter();
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spUpdatePortalPensionFund";
                    pCommand.CommandText = strProcedure;
                    pobjPortalPensionFundParameter.SetParameter(ref pCommand, vdrPortalPensionFund, IxneRex.clsEnum.enmSQLOperation.Update);
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    // Zero affected rows, for example when no stored row matches the given row,
                    // makes the result false, while -1 from a procedure with row counts off counts
                    // as success.
                    intResult = pCommand.ExecuteNonQuery();
                    if ((intResult == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Updates inside the caller's transaction with the same connection and transaction
        /// ownership as the transactional insert. A false result for zero affected rows does not
        /// roll anything back; the caller decides what to do with it.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundRow vdrPortalPensionFund, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnValue = true;
            string strProcedure = "";
            int intResult = 0;
            IxneRex.clsDALPortalPensionFundParameter pobjPortalPensionFundParameter = new IxneRex.clsDALPortalPensionFundParameter();
            try
            {
                SqlCommand pCommand = new SqlCommand();
                pCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spUpdatePortalPensionFund";
                pCommand.CommandText = strProcedure;
                pobjPortalPensionFundParameter.SetParameter(ref pCommand, vdrPortalPensionFund, IxneRex.clsEnum.enmSQLOperation.Update);
                pCommand.Connection = rcnn;
                pCommand.Transaction = rtrn;
                intResult = pCommand.ExecuteNonQuery();
                if ((intResult == 0))
                {
                    blnValue = false;
                }
            }
            catch (SqlException)
            {
                blnValue = false;
                // A bare throw rethrows with the original stack trace intact.
                throw ;
            }
            catch (Exception)
            {
                blnValue = false;
                throw ;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Loads every row linked to the company key vintFK into the caller's table; false means
        /// the table ended up empty, with the same load rules as SelectRow.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref IxneRex.Datasets.Standard.dstPortalPensionFund.tblPortalPensionFundDataTable rdtPortalPensionFund)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spSelectByFKForPortalPensionFundByCompany";
                    pCommand.CommandText = strProcedure;
                    // The key is sent as SqlDbType.Int from an int, whatever the parameter's name
                    // suggests, so the procedure's parameter must accept a 32-bit value.
                    pCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    rdtPortalPensionFund.Load(pCommand.ExecuteReader());
                    if ((rdtPortalPensionFund.Rows.Count == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
        
        /// <summary>
        /// Deletes every row linked to the company key vintFK and returns false when the company
        /// had none.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnValue = true;
            string strProcedure = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IxneRex.clsConnection pobjConnection = new IxneRex.clsConnection();
                blnValue = pobjConnection.GetConnectionString(ref strConnection);
                using (SqlConnection pConnection = new SqlConnection(strConnection))
                {
                    SqlCommand pCommand = new SqlCommand();
                    pCommand.CommandType = CommandType.StoredProcedure;
                    strProcedure = "spDeleteByFKForPortalPensionFundByCompany";
                    pCommand.CommandText = strProcedure;
                    pCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                    pCommand.Connection = pConnection;
                    pConnection.Open();
                    // A company with 3 linked rows gives intResult 3 and true; a company with none
                    // gives 0 and false.
                    intResult = pCommand.ExecuteNonQuery();
                    if ((intResult == 0))
                    {
                        blnValue = false;
                    }
                    pConnection.Close();
                }
            }
            catch (SqlException e)
            {
                blnValue = false;
                throw e;
            }
            catch (Exception e)
            {
                blnValue = false;
                throw e;
            }
            return blnValue;
        }
    }
}
