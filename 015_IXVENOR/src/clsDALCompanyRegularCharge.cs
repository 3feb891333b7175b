/*
 * Reads, inserts, updates and deletes CompanyRegularCharge records by calling SQL Server stored
 * procedures, and returns a bool for each call. Most methods build a connection from
 * clsConnection.GetConnectionString, run one procedure and report whether any row was returned or
 * affected. Reads come in two shapes: a typed DataTable filled by DataTable.Load, or a list of
 * CompanyRegularCharge objects built by PopulateList. Insert and update take their procedure
 * parameters from clsDALCompanyRegularChargeParameter.SetParameter, and some overloads run on a
 * connection and transaction the caller supplies. Exceptions are rethrown, so a false result means
 * "no rows" rather than an error.
 */
using System;
using System.Collections.Generic; 
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;
using IXVENOR.Lists.Table; 

namespace IXVENOR 
{
    /// <summary>
    /// The class has no fields, and each call creates its own connection helper, command and
    /// parameter helper, so one instance can serve any number of calls in any order.
    /// </summary>
    public class clsDALCompanyRegularCharge
    {
        /// <summary>
        /// Turns the result set of an already prepared command into CompanyRegularCharge objects.
        /// The caller must have set the procedure, its parameters and an open connection on rcmd;
        /// this method only runs it and reads the rows. Items are appended to the list the caller
        /// passes in, and the list is never cleared, so rows already in it are kept.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        try
        {                  
            // The using block disposes the reader once the loop ends or a cast throws. The
            // connection stays open and still belongs to the caller.
            using (SqlDataReader rdr = rcmd.ExecuteReader())
            {
            while (rdr.Read())
            {
                var item = new IXVENOR.Lists.Table.CompanyRegularCharge();
                // Each column is read by name and unboxed to an exact type. A NULL value (DBNull)
                // or a column of another SQL type, such as a bigint coming back as Int64, throws
                // InvalidCastException. That exception is then rethrown to the caller.
                item.lngPKCompanyRegularCharge = (Int32)rdr["lngPKCompanyRegularCharge"];
                item.lngFKCompany = (Int32)rdr["lngFKCompany"];
                item.lngFKLURegularCharge = (Int32)rdr["lngFKLURegularCharge"];
                // Unboxing to Double needs the column to arrive as SQL float. A decimal or money
                // column would arrive as Decimal and fail the cast, even though the value itself
                // would fit.
                item.dblRate = (Double)rdr["dblRate"];
                item.dblAmount = (Double)rdr["dblAmount"];
                item.lngenmAmountType = (Int32)rdr["lngenmAmountType"];
                // The previous-year key is also unboxed as a non-nullable Int32. A row where this
                // column is NULL therefore throws instead of giving a default such as zero.
                item.lngFKCompanyRegularChargePreviousYear = (Int32)rdr["lngFKCompanyRegularChargePreviousYear"];
                rlsCompanyRegularCharge.Add(item);                              
            }
            }
        }
        catch (SqlException ex)
        {
            // Setting bln to false has no effect the caller can see, because the exception is
            // rethrown straight away. Every method in the class follows this pattern, so callers
            // get either an exception or the normal return value.
            bln = false;
            throw ex; 
        }
        catch (Exception ex)
        {
            bln = false;
            throw ex;
        }
        // This is reached only when no exception occurred, so PopulateList returns true in every
        // case that returns at all, including when no rows were read.
        return bln;
        }
        /// <summary>
        /// Fetches the single row whose primary key equals vintPK into a typed DataTable. The
        /// result is true when the table holds at least one row after loading, and false when it is
        /// empty.
        /// </summary>
        public bool SelectRow(Int32 vintPK, ref dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            
            try
            {
            clsConnection cls = new clsConnection();
            // Whatever GetConnectionString returns becomes the starting return value. The later
            // steps can only set it to false, never back to true. So if it returns false, the
            // method returns false even when rows are found.
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelect1CompanyRegularCharge";
            cmd.CommandText = strProcName;  
            // The key is sent as a typed int parameter named @lngPK, which the procedure must
            // declare.
            cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;
            cmd.Connection = cnn;
            cnn.Open();
            // Load adds the reader's rows to the table the caller passed in. If that table already
            // held rows, the count checked below includes them.
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            // Zero rows is reported through the return value rather than an exception. Example:
            // vintPK = 42 with no such record leaves the table empty and returns false.
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        public bool SelectRow(Int32 vintPK, ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        String strProcName = "";
        String strConnString = "";
        
        try
        {
        clsConnection cls = new clsConnection();
        bln = cls.GetConnectionString(ref strConnString);
        
        // The using block disposes the connection when the block ends, including when PopulateList
        // throws part-way through reading.
        using (SqlConnection cnn = new SqlConnection(strConnString))
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spSelect1CompanyRegularCharge";
        cmd.CommandText = strProcName;  
        cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;
        cmd.Connection = cnn;
        // The connection has to be open before PopulateList runs, because PopulateList executes
        // the command but never opens a connection itself.
        cnn.Open();
        this.PopulateList(ref cmd, ref rlsCompanyRegularCharge);  
        // Because PopulateList only appends, Count is zero only when the list was empty on entry
        // and the procedure returned no rows. A list passed in with 3 items and no matching row
        // still returns true.
        if (rlsCompanyRegularCharge.Count == 0) 
        {
            bln = false;   
        }
        cnn.Close();
        }
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
           bln = false;
           throw ex; 
        } 
       return bln;
        }
        /// <summary>
        /// Loads every row that the all-rows procedure returns. There is no parameter, and the
        /// result is false only when the table is still empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            
            try
            { 
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelectAllCompanyRegularCharge";
            cmd.CommandText = strProcName;  
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        /// <summary>
        /// This is the list version of the all-rows fetch. It relies on PopulateList to map each
        /// column, so a NULL in any mapped column stops the whole read with an exception.
        /// </summary>
        public bool SelectRows(ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        String strProcName = "";
        String strConnString = "";
        
        try
        {
        clsConnection cls = new clsConnection();
        bln = cls.GetConnectionString(ref strConnString);
        
        using (SqlConnection cnn = new SqlConnection(strConnString))
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spSelectAllCompanyRegularCharge";
        cmd.CommandText = strProcName;  
        cmd.Connection = cnn;
        cnn.Open();
        this.PopulateList(ref cmd, ref rlsCompanyRegularCharge); 
        if (rlsCompanyRegularCharge.Count == 0) 
        {
            bln = false;   
        }
        cnn.Close();
        }
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
           bln = false;
           throw ex; 
        } 
       return bln;
        }
        /// <summary>
        /// Deletes the row with key vintPK. The result is true when the server reports at least one
        /// affected row, and false when nothing matched.
        /// </summary>
        public bool DeleteRow(Int32 vintPK)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spDelete1CompanyRegularCharge";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;
            cmd.Connection = cnn;
            cnn.Open();
            // ExecuteNonQuery returns the number of rows the procedure reports as affected.
            intNumRows = cmd.ExecuteNonQuery();         
            // Only an exact 0 turns the result false. A count of -1, which SQL Server gives when
            // the procedure turns row counts off with SET NOCOUNT ON, leaves the result true even
            // if no row was deleted.
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               bln = false;
               throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// Runs the delete-all procedure with no parameters. The result is false when the server
        /// reports zero affected rows, for example when the table was already empty.
        /// </summary>
        public bool DeleteRows()
        {
            bool bln = true;
             String strProcName = "";
             String strConnString = "";
             int intNumRows = 0;
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spDeleteAllCompanyRegularCharge";
            cmd.CommandText = strProcName;  
            cmd.Connection = cnn;
            cnn.Open();
            intNumRows = cmd.ExecuteNonQuery();         
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
             }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               bln = false;
               throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// Inserts one row taken from a typed dataset row and hands back the new primary key
        /// through rintPKRowJustInserted. It opens and closes its own connection.
        /// </summary>
        public bool InsertRow(dstCompanyRegularCharge.tblCompanyRegularChargeRow vdrCompanyRegularCharge, ref Int32 rintPKRowJustInserted)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            // The parameter helper copies the row's values into the command's parameter
            // collection. The operation flag Insert tells it which set of parameters to add.
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spInsertCompanyRegularCharge";
            cmd.CommandText = strProcName;
            // The parameters must be added before the command runs. The procedure name is set
            // first, but only SetParameter decides which parameters the insert procedure receives.
            oCompanyRegularCharge.SetParameter(ref cmd, (dstCompanyRegularCharge.tblCompanyRegularChargeRow)vdrCompanyRegularCharge,clsEnum.enmSQLOperation.Insert);
            cmd.Connection = cnn;
            cnn.Open();
            // ExecuteScalar returns the first column of the first row, so the procedure has to
            // select the new key as an int. If no row comes back, the null result makes the cast
            // throw. A decimal value would also fail to unbox to Int32.
            rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
                bln = false;
                throw ex; 
            }
            // On success this returns the GetConnectionString result unchanged, since nothing else
            // in the method sets bln. The key output is set either way.
            return bln;
        }
        /// <summary>
        /// This overload does the same as the row-based insert but takes a CompanyRegularCharge
        /// object. SetParameter picks its object overload from the argument's static type.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyRegularCharge vobjCompanyRegularCharge, ref Int32 rintPKRowJustInserted)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spInsertCompanyRegularCharge";
            cmd.CommandText = strProcName;
            oCompanyRegularCharge.SetParameter(ref cmd, (IXVENOR.Lists.Table.CompanyRegularCharge)vobjCompanyRegularCharge,clsEnum.enmSQLOperation.Insert);
            cmd.Connection = cnn;
            cnn.Open();
            rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
                bln = false;
                throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// This overload runs the insert inside a transaction owned by the caller. The caller must
        /// pass an open connection and a transaction begun on it, and is the one who commits or
        /// rolls back. The method never opens, closes or replaces either object, even though both
        /// are passed by ref.
        /// </summary>
        public bool InsertRow(dstCompanyRegularCharge.tblCompanyRegularChargeRow vdrCompanyRegularCharge, ref Int32 rintPKRowJustInserted,
                          ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
        bool bln = true;
        String strProcName = "";
        clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
        try
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spInsertCompanyRegularCharge";
        cmd.CommandText = strProcName;
        oCompanyRegularCharge.SetParameter(ref cmd, (dstCompanyRegularCharge.tblCompanyRegularChargeRow)vdrCompanyRegularCharge, clsEnum.enmSQLOperation.Insert);
        cmd.Connection = rcnn;
        // SqlClient refuses to run a command on a connection with a pending local transaction
        // unless the command's Transaction is set to that transaction. Without this line,
        // ExecuteScalar would throw.
        cmd.Transaction = rtrn;
        rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
            bln = false;
            throw ex; 
        }
        // No connection string is read here, so bln starts and stays true. Every call that does
        // not throw returns true.
        return bln;
        }
        /// <summary>
        /// This is the object version of the transactional insert. The same rules apply: the
        /// connection must already be open, the transaction must belong to it, and the caller must
        /// commit.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyRegularCharge vobjCompanyRegularCharge, ref Int32 rintPKRowJustInserted,
                          ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
        bool bln = true;
        String strProcName = "";
        clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
        try
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spInsertCompanyRegularCharge";
        cmd.CommandText = strProcName;
        oCompanyRegularCharge.SetParameter(ref cmd, (IXVENOR.Lists.Table.CompanyRegularCharge)vobjCompanyRegularCharge, clsEnum.enmSQLOperation.Insert);
        cmd.Connection = rcnn;
        cmd.Transaction = rtrn;
        rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
            bln = false;
            throw ex; 
        }
        return bln;
        }
        /// <summary>
        /// Updates the row that the dataset row identifies, with parameters built for the Update
        /// operation. The result is false when the procedure reports zero affected rows, for
        /// example when the key no longer exists.
        /// </summary>
        public bool UpdateRow(dstCompanyRegularCharge.tblCompanyRegularChargeRow vdrCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spUpdateCompanyRegularCharge";
            cmd.CommandText = strProcName;
            // The Update flag lets SetParameter build a different parameter set from Insert, which
            // is needed because the update procedure must be told which row to change.
            oCompanyRegularCharge.SetParameter(ref cmd, (dstCompanyRegularCharge.tblCompanyRegularChargeRow)vdrCompanyRegularCharge, clsEnum.enmSQLOperation.Update);
            cmd.Connection = cnn;
            cnn.Open();
            intNumRows = cmd.ExecuteNonQuery();
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
                bln = false;
                throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// This is the object version of the stand-alone update, with the same procedure,
        /// parameters and zero-row rule.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyRegularCharge vobjCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spUpdateCompanyRegularCharge";
            cmd.CommandText = strProcName;
            oCompanyRegularCharge.SetParameter(ref cmd, (IXVENOR.Lists.Table.CompanyRegularCharge)vobjCompanyRegularCharge, clsEnum.enmSQLOperation.Update);
            cmd.Connection = cnn;
            cnn.Open();
            intNumRows = cmd.ExecuteNonQuery();
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
                bln = false;
                throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// Updates a row inside the caller's transaction. A false result only reports that zero
        /// rows were affected; nothing is rolled back here, so the caller decides what to do with
        /// the transaction.
        /// </summary>
        public bool UpdateRow(dstCompanyRegularCharge.tblCompanyRegularChargeRow vdrCompanyRegularCharge,ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool bln = true;
            String strProcName = "";
            int intNumRows = 0;
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spUpdateCompanyRegularCharge";
            cmd.CommandText = strProcName;
            oCompanyRegularCharge.SetParameter(ref cmd, (dstCompanyRegularCharge.tblCompanyRegularChargeRow)vdrCompanyRegularCharge, clsEnum.enmSQLOperation.Update);
            cmd.Connection = rcnn;
            cmd.Transaction = rtrn;
            // The command is enlisted in rtrn above. Until the caller commits, other sessions may
            // not see the change, depending on their isolation level.
            intNumRows = cmd.ExecuteNonQuery();
            if (intNumRows == 0)
            {
                bln = false;
            }
            }
            catch (SqlException)
            {
                bln = false;
                // A bare throw rethrows the original exception with its stack trace intact.
                throw; 
            }
            catch(Exception )
            {
                bln = false;
                throw; 
            }
            return bln;
        }
        /// <summary>
        /// This is the object version of the transactional update. The connection must be open, the
        /// transaction must belong to it, and a zero-row result is returned as false, not thrown.
        /// </summary>
        public bool UpdateRow(Lists.Table.CompanyRegularCharge vobjCompanyRegularCharge, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool bln = true;
            String strProcName = "";
            int intNumRows = 0;
            clsDALCompanyRegularChargeParameter oCompanyRegularCharge = new clsDALCompanyRegularChargeParameter();
            try
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spUpdateCompanyRegularCharge";
            cmd.CommandText = strProcName;
            oCompanyRegularCharge.SetParameter(ref cmd, (Lists.Table.CompanyRegularCharge)vobjCompanyRegularCharge, clsEnum.enmSQLOperation.Update);
            cmd.Connection = rcnn;
            cmd.Transaction = rtrn;
            intNumRows = cmd.ExecuteNonQuery();
            if (intNumRows == 0)
            {
                bln = false;
            }
            }
            catch (SqlException)
            {
                bln = false;
                throw; 
            }
            catch(Exception )
            {
                bln = false;
                throw; 
            }
            return bln;
        }
        public bool SelectByFKCompany(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";           
            try
            { 
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelectByFKForCompanyRegularChargeByCompany";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        /// <summary>
        /// The same pattern as the company lookup, but vintFK goes to the procedure for the
        /// regular-charge lookup key.
        /// </summary>
        public bool SelectByFKLURegularCharge(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";           
            try
            { 
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelectByFKForCompanyRegularChargeByLURegularCharge";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        public bool SelectByFKCompanyRegularChargePreviousYear(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";           
            try
            { 
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelectByFKForCompanyRegularChargeByCompanyRegularChargePreviousYear";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        /// <summary>
        /// This list version uses the same procedure as the DataTable version above, so both shapes
        /// get the same rows for the same key.
        /// </summary>
        public bool SelectByFKCompany(Int32 vintFK, ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        String strProcName = "";
        String strConnString = "";           
        try
        { 
        clsConnection cls = new clsConnection();
        bln = cls.GetConnectionString(ref strConnString);
        
        using (SqlConnection cnn = new SqlConnection(strConnString))
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spSelectByFKForCompanyRegularChargeByCompany";
        cmd.CommandText = strProcName;  
        cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
        cmd.Connection = cnn;
        cnn.Open();
        this.PopulateList(ref cmd, ref rlsCompanyRegularCharge);  
        if (rlsCompanyRegularCharge.Count == 0) 
        {
            bln = false;   
        }
        cnn.Close();
        }
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
           bln = false;
           throw ex; 
        } 
        return bln;
        }
        /// <summary>
        /// This is the list version of the regular-charge lookup-key query. The rows are mapped by
        /// PopulateList and appended to the caller's list.
        /// </summary>
        public bool SelectByFKLURegularCharge(Int32 vintFK, ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        String strProcName = "";
        String strConnString = "";           
        try
        { 
        clsConnection cls = new clsConnection();
        bln = cls.GetConnectionString(ref strConnString);
        
        using (SqlConnection cnn = new SqlConnection(strConnString))
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spSelectByFKForCompanyRegularChargeByLURegularCharge";
        cmd.CommandText = strProcName;  
        cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
        cmd.Connection = cnn;
        cnn.Open();
        this.PopulateList(ref cmd, ref rlsCompanyRegularCharge);  
        if (rlsCompanyRegularCharge.Count == 0) 
        {
            bln = false;   
        }
        cnn.Close();
        }
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
           bln = false;
           throw ex; 
        } 
        return bln;
        }
        /// <summary>
        /// This is the list version of the previous-year-key query. A result row with NULL in any
        /// mapped column makes PopulateList throw.
        /// </summary>
        public bool SelectByFKCompanyRegularChargePreviousYear(Int32 vintFK, ref List<IXVENOR.Lists.Table.CompanyRegularCharge> rlsCompanyRegularCharge)
        {
        bool bln = true;
        String strProcName = "";
        String strConnString = "";           
        try
        { 
        clsConnection cls = new clsConnection();
        bln = cls.GetConnectionString(ref strConnString);
        
        using (SqlConnection cnn = new SqlConnection(strConnString))
        {
        SqlCommand cmd = new SqlCommand();
        cmd.CommandType = CommandType.StoredProcedure;
        strProcName = "spSelectByFKForCompanyRegularChargeByCompanyRegularChargePreviousYear";
        cmd.CommandText = strProcName;  
        cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
        cmd.Connection = cnn;
        cnn.Open();
        this.PopulateList(ref cmd, ref rlsCompanyRegularCharge);  
        if (rlsCompanyRegularCharge.Count == 0) 
        {
            bln = false;   
        }
        cnn.Close();
        }
        }
        catch (SqlException ex)
        {
            bln = false;
            throw ex; 
        }
        catch(Exception ex)
        {
           bln = false;
           throw ex; 
        } 
        return bln;
        }
        public bool SelectByEnumAmountType(Int32 venm, ref IXVENOR.Datasets.Standard.dstCompanyRegularCharge.tblCompanyRegularChargeDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";           
            try
            { 
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spSelectByEnumForCompanyRegularChargeByAmountType";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngenm", System.Data.SqlDbType.Int).Value = venm;
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());  
            if (rdtCompanyRegularCharge.Rows.Count == 0) 
            {
                bln = false;   
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               DataRow[] msg = rdtCompanyRegularCharge.GetErrors();
               bln = false;
               throw ex; 
            } 
            return bln;
        }
        /// <summary>
        /// Deletes every row linked to the company key vintFK. Several rows can go in one call. The
        /// count is not passed back: only zero affected rows gives false.
        /// </summary>
        public bool DeleteByFKCompany(Int32 vintFK)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spDeleteByFKForCompanyRegularChargeByCompany";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            // The same reading of the count applies as for the single-row delete: only 0 gives
            // false, while -1 from a procedure that suppresses row counts still gives true.
            intNumRows = cmd.ExecuteNonQuery();         
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               bln = false;
               throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// Deletes all rows carrying the given regular-charge lookup key, and reports false only
        /// when the server says zero rows were affected.
        /// </summary>
        public bool DeleteByFKLURegularCharge(Int32 vintFK)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spDeleteByFKForCompanyRegularChargeByLURegularCharge";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            intNumRows = cmd.ExecuteNonQuery();         
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               bln = false;
               throw ex; 
            }
            return bln;
        }
        /// <summary>
        /// Deletes all rows carrying the given previous-year key, using the same zero-row rule as
        /// the other foreign-key deletes.
        /// </summary>
        public bool DeleteByFKCompanyRegularChargePreviousYear(Int32 vintFK)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            int intNumRows = 0;
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
            
            using (SqlConnection cnn = new SqlConnection(strConnString))
            {
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spDeleteByFKForCompanyRegularChargeByCompanyRegularChargePreviousYear";
            cmd.CommandText = strProcName;  
            cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
            cmd.Connection = cnn;
            cnn.Open();
            intNumRows = cmd.ExecuteNonQuery();         
            if (intNumRows == 0)
            {
                bln = false;
            }
            cnn.Close();
            }
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
               bln = false;
               throw ex; 
            }
            return bln;
        }
        public bool SelectCompanyRegularChargesByCompany(Int32 vintFKCompany, ref dstxCompanyRegularChargesByCompany.spxSelectCompanyRegularChargesByCompanyDataTable rdtCompanyRegularCharge)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            
            try
            {
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
           
            SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spxSelectCompanyRegularChargesByCompany";
            cmd.CommandText = strProcName;
            cmd.Parameters.Add("@lngPKCompany",System.Data.SqlDbType.Int).Value = vintFKCompany;
            cmd.Connection = cnn;
            cnn.Open();
            // The rows are loaded into the typed extended table. The empty check that follows
            // covers both no match and an empty table passed in.
            rdtCompanyRegularCharge.Load(cmd.ExecuteReader());
            if (rdtCompanyRegularCharge.Rows.Count == 0)
            {
            bln = false;
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
              bln = false;
              throw ex; 
            }
            return bln;
        }

        /// <summary>
        /// Looks up one company's charges filtered by a name string, loading the result into the
        /// extended name-based table. The result is false when nothing comes back.
        /// </summary>
        public bool SelectCompanyRegularChargesByCompanyAndName(Int32 vintFKCompany, String vstrName, ref dstxCompanyRegularChargesByCompanyAndName.spxSelectCompanyRegularChargesByCompanyAndNameDataTable rdtCompanyRegularChargeByName)
        {
            bool bln = true;
            String strProcName = "";
            String strConnString = "";
            
            try
            {            
            clsConnection cls = new clsConnection();
            bln = cls.GetConnectionString(ref strConnString);
             SqlConnection cnn = new SqlConnection(strConnString);
            SqlCommand cmd = new SqlCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            strProcName = "spxSelectCompanyRegularChargesByCompanyAndName";
            cmd.CommandText = strProcName;
            cmd.Parameters.Add("@lngPKCompany", System.Data.SqlDbType.Int).Value = vintFKCompany;            
            // No size is given for the NVarChar parameter, so SqlClient works it out from the
            // length of vstrName. The name goes to the server as a typed parameter, not as text
            // built into a query.
            cmd.Parameters.Add("@strChargeName", System.Data.SqlDbType.NVarChar).Value = vstrName;           
            cmd.Connection = cnn;
            cnn.Open();
            rdtCompanyRegularChargeByName.Load(cmd.ExecuteReader());
            if (rdtCompanyRegularChargeByName.Rows.Count == 0)
            {
            bln = false;
            }
            cnn.Close();
            }
            catch (SqlException ex)
            {
                bln = false;
                throw ex; 
            }
            catch(Exception ex)
            {
              bln = false;
              throw ex; 
            }
            return bln;
        } 
    }
}
