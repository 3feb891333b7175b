using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Data access for tblPortalEmployee rows, done entirely through stored procedures. Every
    /// public method except the two transactional overloads builds, opens and closes its own
    /// SqlConnection on each call, so calls share no state and an instance holds no fields. A
    /// Boolean result reports whether rows were found or affected. Database and other errors are
    /// rethrown to the caller rather than turned into false.
    /// </summary>
    public class clsDALPortalEmployee
    {
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the PK
        /// WPK = Working Primary Key (int)
        /// </summary>
        /// <param name="vlngWPK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectRow(Int64 vlngWPK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Loads the row whose WPK matches vlngWPK into the caller's table. True means the
            // table holds at least one row after the load. False means it is empty, and errors are
            // thrown rather than returned.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                // GetConnectionString's result becomes the starting return value. A false from it
                // does not stop the open below. That false is still returned even when rows load,
                // because afterwards only an empty table changes the result.
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                // With CommandType.StoredProcedure, CommandText holds only the procedure name. The
                // parameter names added below must match the names the procedure declares, or SQL
                // Server rejects the call.
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelect1PortalEmployee";
                // The key goes in as BigInt to match the Int64 argument. A zero or negative key is
                // passed through unchecked and simply finds no row, which gives false.
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // DataTable.Load merges into whatever the table already holds, matching on its
                // primary key. Rows from an earlier call stay, and the count below includes them.
                // Pass an empty table when the result must reflect only this key.
                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            // Reached only when nothing was thrown. An exception leaves the method before any
            // value is returned.
            return rtnValue;
        }

        /// <summary>
        /// This procedure selects all the records from the tblPortalEmployee table
        /// </summary>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectRows(ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Loads every tblPortalEmployee row into the caller's table in one call. It returns
            // false only when the table is still empty afterwards. The default command timeout of
            // 30 seconds applies, since none is set.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                // As in SelectRow, a false from GetConnectionString is carried into the result but
                // does not prevent the open.
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectAllPortalEmployee";
                cmd.CommandText = stcSQL;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // Existing rows in the passed table are kept and updated by primary key, not
                // cleared. A table already holding rows therefore gives true even if the procedure
                // returns none.
                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the PK
        /// WPK = Working Primary Key (int)
        /// </summary>
        /// <param name="vlngWPK"></param>
        /// <returns></returns>

        public Boolean DeleteRow(Int64 vlngWPK)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Deletes the row with the given WPK. False means the procedure reported zero rows
            // affected, for example when the key is already gone. That case is not raised as an
            // error.
            string stcSQL = "";
            string stpConn = "";
            // Holds ExecuteNonQuery's count. For a stored procedure this is -1 when SET NOCOUNT ON
            // suppresses it, and it includes rows changed by triggers. Only a count of exactly 0
            // makes the result false, so -1 leaves it true.
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDelete1PortalEmployee";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes all rows from the tblPortalEmployee
        /// </summary>
        /// <returns></returns>

        public Boolean DeleteRows()
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs spDeleteAllPortalEmployee, which takes no parameters. It returns false when
            // nothing was deleted, which includes a table that was already empty. No transaction
            // is started here, so the caller has nothing to roll back once this returns.
            string stcSQL = "";
            string stpConn = "";
            // The same count rule as DeleteRow applies: 0 gives false, while -1 from a suppressed
            // count gives true.
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteAllPortalEmployee";
                cmd.CommandText = stcSQL;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure inserts row(s) into the tblPortalEmployee table
        /// There are 2 overloaded InsertRow procedures
        /// 1. Used when invoking the procedure directly
        /// 2. Used when invoking the procedure from within a transaction
        /// </summary>
        /// <param name="vdrPortalEmployee"></param>
        /// <param name="rlngWPKRowJustInserted"></param>
        /// <returns></returns>

        public Boolean InsertRow(dstPortalEmployee.tblPortalEmployeeRow vdrPortalEmployee, ref Int64 rlngWPKRowJustInserted)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Inserts one row built from vdrPortalEmployee and hands back the new WPK through
            // rlngWPKRowJustInserted. There is no row-count check. When nothing is thrown, the
            // result is whatever GetConnectionString returned.
            string stcSQL = "";
            string stpConn = "";
            // The parameters are taken from the typed row by SetParameter. The Insert operation
            // value is passed here, while the UpdateRow overloads pass Update for the same row
            // type.
            clsDALPortalEmployeeParameter objParam = new clsDALPortalEmployeeParameter();

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spInsertPortalEmployee";
                // spInsertPortalEmployee must return the new key as the first column of its first
                // result row, because ExecuteScalar reads only that value. The cast below is an
                // unboxing cast, so it needs exactly a boxed Int64. A bigint column works. A
                // decimal or int value, DBNull, or no result row throws, and
                // rlngWPKRowJustInserted keeps its previous value.
                cmd.CommandText = stcSQL;

                // get the paramters from the class: clsDALPortalEmployeeParameter
                objParam.SetParameter(ref cmd, vdrPortalEmployee, clsEnum.enmSQLOperation.Insert);

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the scalar
                rlngWPKRowJustInserted = (Int64)cmd.ExecuteScalar();

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure inserts row(s) into the tblPortalEmployee table
        /// This procedure must be called from within a transaction
        /// <param name="vdrPortalEmployee"></param>
        /// <param name="rlngWPKRowJustInserted"></param>
        /// <param name="rcnn"></param>
        /// <param name="rtrn"></param>
        /// </summary>

        public Boolean InsertRow(dstPortalEmployee.tblPortalEmployeeRow vdrPortalEmployee, ref Int64 rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            string stcSQL = "";
            // No connection is created or opened here. rcnn must already be open, and rtrn must be
            // the transaction begun on it. SqlCommand refuses to run on a connection with a
            // pending local transaction unless Transaction is set to that transaction.
            clsDALPortalEmployeeParameter objParam = new clsDALPortalEmployeeParameter();

            // On any exception the caller still owns rtrn and decides whether to roll it back.
            // Nothing in this method rolls back or closes anything.
            try
            {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spInsertPortalEmployee";
                // The same procedure and the same result rule as the direct InsertRow apply. The
                // new key must come back as a bigint in the first column of the first row.
                cmd.CommandText = stcSQL;

                // get the paramters from the class: clsDALPortalEmployeeParameter
                objParam.SetParameter(ref cmd, vdrPortalEmployee, clsEnum.enmSQLOperation.Insert);

                // add the connection object
                cmd.Connection = rcnn;
                // Enlists the command in the caller's transaction, so the insert commits or rolls
                // back with rtrn. The ref arguments are neither replaced nor closed here, and
                // closing rcnn stays with the caller.
                cmd.Transaction = rtrn;

                // execute the scalar
                rlngWPKRowJustInserted = (Int64)cmd.ExecuteScalar();

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }

            // When reached, this is always true. This overload has no connection-string step and
            // no row-count check, and every failure is thrown.
            return rtnValue;
        }

        /// <summary>
        /// This procedure updates row(s) into the tblPortalEmployee table
        /// There are 2 overloaded UpdateRow procedures
        /// 1. Used when invoking the procedure directly
        /// 2. Used when invoking the procedure from within a transaction
        /// </summary>
        /// <param name="vdrPortalEmployee"></param>
        /// <returns></returns>

        public Boolean UpdateRow(dstPortalEmployee.tblPortalEmployeeRow vdrPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Updates one row through spUpdatePortalEmployee, with parameters taken from
            // vdrPortalEmployee. It returns false when the procedure reports zero rows affected,
            // such as a key that no longer exists. A count of -1 from SET NOCOUNT ON leaves it
            // true.
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;
            clsDALPortalEmployeeParameter objParam = new clsDALPortalEmployeeParameter();

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                // A false from GetConnectionString is carried into the result and is overwritten
                // only by a zero count below.
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spUpdatePortalEmployee";
                // Update is passed to SetParameter below, so the parameter set follows the update
                // procedure rather than the insert one.
                cmd.CommandText = stcSQL;

                // get the paramters from the class: clsDALPortalEmployeeParameter
                objParam.SetParameter(ref cmd, vdrPortalEmployee, clsEnum.enmSQLOperation.Update);

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure updates row(s) into the tblPortalEmployee table
        /// This procedure must be called from within a transaction
        /// <param name="vdrPortalEmployee"></param>
        /// <param name="rcnn"></param>
        /// <param name="rtrn"></param>
        /// </summary>

        public Boolean UpdateRow(dstPortalEmployee.tblPortalEmployeeRow vdrPortalEmployee, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // set return value to default
            Boolean rtnValue = true;
            
            // instantiate the dal class'
            string stcSQL = "";
            // The same rules as the transactional InsertRow apply: rcnn is open, rtrn was begun on
            // it, and commit and close are left to the caller. A zero count returns false but
            // rolls nothing back, so the caller decides whether that should abort rtrn.
            int recsAffected = 0;
            clsDALPortalEmployeeParameter objParam = new clsDALPortalEmployeeParameter();

            try
            {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spUpdatePortalEmployee";
                cmd.CommandText = stcSQL;

                // get the paramters from the class: clsDALPortalEmployeeParameter
                objParam.SetParameter(ref cmd, vdrPortalEmployee, clsEnum.enmSQLOperation.Update);

                // add the connection object
                cmd.Connection = rcnn;
                // Binding the command to rtrn lets the update see uncommitted rows written earlier
                // in the same transaction, such as a row just added by the transactional
                // InsertRow.
                cmd.Transaction = rtrn;

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

            }
            catch (SqlException)
            {
                // Rethrows the caught exception as it is. The caller remains responsible for rtrn.
                rtnValue = false;
                throw;
            }
            catch (Exception)
            {
                rtnValue = false;
                throw;
            }
            // True when reached unless the procedure reported exactly zero rows affected.
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblPortalCompany]
        /// WFK = Working Foreign Key (int)
        /// </summary>
        /// <param name="vlngWFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByWFK(Int64 vlngWFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Selects by the Int64 WFK through the company procedure, which the summary ties to
            // tblPortalCompany. The key is sent as BigInt, unlike the Int32 FK selects that
            // follow.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByWFKForPortalEmployeeByCompany";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // Rows add to any already in the passed table, and the result is false only if the
                // table ends up empty.
                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblCompany]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKCompany(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Selects by the Int32 company FK. It is sent as SqlDbType.Int under the name @lngFK.
            // That name must match the procedure's parameter, whatever its prefix suggests.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByCompany";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // As with the other selects, the empty check covers the whole table after the
                // merge, not just the rows this procedure returned.
                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblCompanyBankAccount]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKForPortalEmployeeByBankAccount(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Filters through the bank-account procedure with an Int32 key. False only when the
            // table is empty after the load.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByBankAccount";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblCompanyDivision]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKBankAccount(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the division procedure, as the summary above states, so vintFK is taken as a
            // division key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByDivision";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblCompanyDepartment]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKDivision(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the department procedure, as the summary above states, so vintFK is taken as a
            // department key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByDepartment";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblCompanyLocation]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKDepartment(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the location procedure, as the summary above states, so vintFK is taken as a
            // location key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLocation";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUTitle]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKLocation(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the LUTitle procedure, as the summary above states, so vintFK is taken as a
            // title lookup key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUTitle";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUNICode]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKLUTitle(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the LUNICode procedure, as the summary above states, so vintFK is taken as an
            // NI code lookup key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUNICode";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUPayrollStatus]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKLUNICode(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the LUPayrollStatus procedure, as the summary above states, so vintFK is taken
            // as a payroll status lookup key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUPayrollStatus";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUPaymentMethod]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKLUPayrollStatus(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the LUPaymentMethod procedure, as the summary above states, so vintFK is taken
            // as a payment method lookup key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUPaymentMethod";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUPayFrequency]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKLUPaymentMethod(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the LUPayFrequency procedure, as the summary above states, so vintFK is taken
            // as a pay frequency lookup key.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUPayFrequency";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUPensionSchemeType]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKForPortalEmployeeByLUPensionSchemeType(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Filters through the LUPensionSchemeType procedure with an Int32 key sent as @lngFK.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByLUPensionSchemeType";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUAutoEnrolmentGroup]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKForPortalEmployeeByAEGroup(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Filters through the AEGroup procedure. The summary ties the key to
            // tblLUAutoEnrolmentGroup.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByAEGroup";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblLUPaymentSource]
        /// FK = Foreign Key (int)
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByFKForPortalEmployeeByPaymentSource(Int32 vintFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Filters through the PaymentSource procedure with an Int32 key sent as @lngFK.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByFKForPortalEmployeeByPaymentSource";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure selects records from the tblPortalEmployee table based on the FK to [tblPortalRegistration]
        /// WFK = Working Foreign Key (int)
        /// </summary>
        /// <param name="vlngWFK"></param>
        /// <param name="rdtPortalEmployee"></param>
        /// <returns></returns>

        public Boolean SelectByWFKPaymentSource(Int64 vlngWFK, ref dstPortalEmployee.tblPortalEmployeeDataTable rdtPortalEmployee)
        {
            // set return value to default
            Boolean rtnValue = true;

            // instantiate the dal class'
            clsConnection objConn = new clsConnection();
            // Runs the portal registration procedure, as the summary above states. The key is an
            // Int64 WFK sent as BigInt under @lngWFK.
            string stcSQL = "";
            string stpConn = "";

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spSelectByWFKForPortalEmployeeByPortalRegistration";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // Rows merge into the passed table by primary key, so an earlier fill of the same
                // table affects both the contents and the result.
                rdtPortalEmployee.Load(cmd.ExecuteReader());
                
                // if no rows returned, set the return status
                if (rdtPortalEmployee.Rows.Count == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    
        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblPortalCompany]
        /// </summary>
        /// <param name="vlngWFK"></param>
        /// <returns></returns>

        public Boolean DeleteByWFKCompany(Int64 vlngWFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes every row tied to the given company WFK in one call. It returns false when
            // none matched, which is not an error. No transaction is started here, so what a
            // failure midway leaves behind depends on the procedure.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            // Only exactly 0 gives false. A count of -1 from SET NOCOUNT ON gives true even when
            // nothing was deleted.
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByWFKForPortalEmployeeByCompany";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblCompany]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKCompany(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given company FK, sent as Int under @lngFK. False when the
            // procedure reports no rows affected.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByCompany";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblCompanyBankAccount]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKBankAccount(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given bank account FK. False when the procedure reports
            // zero rows, for example an account with no employees.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByBankAccount";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblCompanyDivision]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKDivision(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given division FK. A division with no employees gives false
            // rather than an exception.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByDivision";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblCompanyDepartment]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKDepartment(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given department FK. False on a zero count, true on any
            // other count, including -1.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByDepartment";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblCompanyLocation]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLocation(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given location FK. False on a zero count. Each call commits
            // on its own connection.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLocation";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUTitle]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUTitle(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given title lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUTitle";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUNICode]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUNICode(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given NI code lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUNICode";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUPayrollStatus]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUPayrollStatus(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given payroll status lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUPayrollStatus";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUPaymentMethod]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUPaymentMethod(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given payment method lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUPaymentMethod";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUPayFrequency]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUPayFrequency(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given pay frequency lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUPayFrequency";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUPensionSchemeType]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKLUPensionSchemeType(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given pension scheme type lookup FK. False when none
            // matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByLUPensionSchemeType";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUAutoEnrolmentGroup]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKAEGroup(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given AEGroup FK, which the summary ties to
            // tblLUAutoEnrolmentGroup. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByAEGroup";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblLUPaymentSource]
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>

        public Boolean DeleteByFKPaymentSource(Int32 vintFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows for the given payment source lookup FK. False when none matched.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByFKForPortalEmployeeByPaymentSource";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }

        /// <summary>
        /// This procedure deletes records from the tblPortalEmployee table based on the FK to [tblPortalRegistration]
        /// </summary>
        /// <param name="vlngWFK"></param>
        /// <returns></returns>

        public Boolean DeleteByWFKPortalRegistration(Int64 vlngWFK)
        {
            // declare variables
            Boolean rtnValue = true;
            // Deletes all rows tied to the given portal registration WFK, sent as BigInt under
            // @lngWFK. False when the procedure reports zero rows affected.
            clsConnection objConn = new clsConnection();
            string stcSQL = "";
            string stpConn = "";
            // The same count rule as the other deletes applies: 0 gives false, while -1 or any
            // positive count gives true.
            int recsAffected = 0;

            try
            {
                // get the connection string
                rtnValue = objConn.GetConnectionString(ref stpConn);
                using (SqlConnection cnn = new SqlConnection(stpConn))
                {

                // instantiate the command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;

                // set the SP name and commandtext
                stcSQL = "spDeleteByWFKForPortalEmployeeByPortalRegistration";
                cmd.CommandText = stcSQL;

                // Add(ing) a Parameter(s)
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                // add the connection object
                cmd.Connection = cnn;

                // open the connection
                cnn.Open();

                // execute the command and check rows affected
                recsAffected = cmd.ExecuteNonQuery();

                // if no rows affected, set the return status
                if (recsAffected == 0)
                    rtnValue = false;

                // close the connection
                cnn.Close();
                }

            }
            catch (SqlException sex)
            {
                rtnValue = false;
                throw sex;
            }
            catch (Exception ex)
            {
                rtnValue = false;
                throw ex;
            }
            return rtnValue;
        }
    }
}
