/*
 * Reads SQL Server catalog metadata into caller-supplied DataTables. It returns lists of
 * procedures, functions, tables and views from INFORMATION_SCHEMA, column definitions, and the
 * source text of a module through sp_helptext. Every method follows one pattern: get a connection
 * string from clsConnection, open a new SqlConnection, run one query, Load the reader into the
 * table passed by ref, and return false when that table ends up empty. The class keeps no fields,
 * so calls can come in any order. Errors are rethrown to the caller rather than turned into a
 * false return.
 */
using System;
using System.Linq;
using System.Data.SqlClient;
using System.Data;

namespace IXVENOR
{
    public class clsDALMetaData
    {
        /// <summary>
        /// Loads ROUTINES rows for procedures whose SPECIFIC_NAME starts with the prefix. The
        /// prefix is sent as a parameter but still acts as a LIKE pattern, so '_' or '%' inside it
        /// are wildcards: 'sp_' matches 'spXList' as well as 'sp_List'. An empty prefix becomes
        /// LIKE '%' and matches every procedure. A null prefix throws at ToUpper, and that
        /// exception reaches the caller.
        /// </summary>
        public bool SelectStoredProcedureRows(ref DataTable rdtStoredProcedures, string vstrStoredProcedurePrefix)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                // The lookup result becomes the starting return value and is only ever lowered
                // later. The method therefore returns true only when this lookup returned true and
                // at least one row was loaded.
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                // Only the prefix SP, in any case, gets an ORDER BY. For example, 'sp' and 'Sp'
                // come back sorted, while 'usp' comes back in whatever order the server returns.
                if (vstrStoredProcedurePrefix.ToUpper() == "SP")
                {
                    strQuery = "select * from information_schema.routines where routine_type = 'PROCEDURE' and SPECIFIC_NAME like @StoredProcedurePrefix + '%' order by SPECIFIC_NAME";
                }
                else
                {
                    strQuery = "select * from information_schema.routines where routine_type = 'PROCEDURE' and SPECIFIC_NAME like @StoredProcedurePrefix + '%'";
                }

                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@StoredProcedurePrefix", vstrStoredProcedurePrefix);
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // DataTable.Load adds rows to whatever the caller's table already holds, and the
                // count below covers the whole table. The false-on-no-match result therefore means
                // something only when an empty table is passed in. A null table throws here.
                rdtStoredProcedures.Load(objCommand.ExecuteReader());

                if (rdtStoredProcedures.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                // Both catch blocks rethrow. A caller sees a SqlException for server or network
                // failures and any other exception type unchanged, so a false return never stands
                // for an error.
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Appends vstrStoredProcedureNameCriteria to the WHERE clause as raw SQL after 'and ',
        /// with no parameter. The caller must pass a complete condition on ROUTINES columns, such
        /// as "SPECIFIC_NAME like 'usp%'", and must double any quotes inside names. A null or empty
        /// string leaves the text ending in 'and ', and the server rejects it with a SqlException.
        /// </summary>
        public bool SelectStoredProcedureRowsByNameCriteria(ref DataTable rdtStoredProcedures, string vstrStoredProcedureNameCriteria)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "select * from information_schema.routines where routine_type = 'PROCEDURE' and " + vstrStoredProcedureNameCriteria;
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtStoredProcedures.Load(objCommand.ExecuteReader());

                if (rdtStoredProcedures.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Loads the result of sp_helptext: one row per line of the definition in a single Text
        /// column, with long lines split. The caller rebuilds the source by joining the rows in
        /// order. An unknown or empty name makes sp_helptext raise an error, which arrives as a
        /// SqlException rather than a false return.
        /// </summary>
        public bool SelectStoredProcedureDefinition(ref DataTable rdtStoredProcedureDefinition, string vstrStoredProcedureName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                // The batch starts with the procedure name, so SQL Server runs it without EXEC
                // while CommandType stays Text. Placing any statement before it would require
                // EXEC.
                strQuery = "sp_helptext @objname";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                // Null is swapped for an empty string because a parameter whose value is C# null
                // is not sent at all, and the server would then report it as missing.
                objCommand.Parameters.AddWithValue("@objname", vstrStoredProcedureName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtStoredProcedureDefinition.Load(objCommand.ExecuteReader());

                if (rdtStoredProcedureDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Loads routines of type FUNCTION, which covers scalar and table-valued ones, with no
        /// sorting. Null fails the == "" test and takes the LIKE branch, but it is sent as "", so
        /// LIKE '%' matches every function, exactly like an empty prefix.
        /// </summary>
        public bool SelectFunctionRows(ref DataTable rdtFunctions, string vstrFunctionPrefix)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                if (vstrFunctionPrefix == "")
                {
                    strQuery = "select * from information_schema.routines where routine_type = 'FUNCTION'";
                }
                else
                {
                    strQuery = "select * from information_schema.routines where routine_type = 'FUNCTION' and SPECIFIC_NAME like @FunctionPrefix + '%'";
                }

                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@FunctionPrefix", vstrFunctionPrefix ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtFunctions.Load(objCommand.ExecuteReader());

                if (rdtFunctions.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Uses the same sp_helptext call as SelectStoredProcedureDefinition, with the same
        /// row-per-line and unknown-name behaviour. Any module name is accepted.
        /// </summary>
        public bool SelectFunctionDefinition(ref DataTable rdtFunctionDefinition, string vstrFunctionName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "sp_helptext @objname";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@objname", vstrFunctionName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtFunctionDefinition.Load(objCommand.ExecuteReader());

                if (rdtFunctionDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// INFORMATION_SCHEMA.TABLES lists views as well as base tables, with TABLE_TYPE telling
        /// them apart, so a prefix such as 'vw' returns views here too. Both branches sort by
        /// table_name. A null prefix becomes LIKE '%' and returns all rows.
        /// </summary>
        public bool SelectTableRows(ref DataTable rdtTables, string vstrTableNamePrefix)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                if (vstrTableNamePrefix == "")
                {
                    strQuery = "select * from information_schema.tables order by table_name";
                }
                else
                {
                    strQuery = "select * from information_schema.tables where table_name like @TableNamePrefix + '%' order by table_name";
                }

                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@TableNamePrefix", vstrTableNamePrefix ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtTables.Load(objCommand.ExecuteReader());

                if (rdtTables.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Matches the exact name, and the database collation decides whether case matters. The
        /// same name in two schemas gives two rows and still returns true, so callers who need one
        /// schema must check TABLE_SCHEMA themselves.
        /// </summary>
        public bool SelectTableRow(ref DataTable rdtTables, string vstrTableName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "select * from information_schema.tables where table_name = @TableName";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@TableName", vstrTableName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtTables.Load(objCommand.ExecuteReader());

                if (rdtTables.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Works like SelectStoredProcedureRows but on VIEWS: only VW, in any case, is sorted. The
        /// prefix is not coalesced here, so null throws at ToUpper. An empty string matches every
        /// view, unsorted.
        /// </summary>
        public bool SelectViewRows(ref DataTable rdtViews, string vstrViewNamePrefix)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                if (vstrViewNamePrefix.ToUpper() == "VW")
                {
                    strQuery = "select * from information_schema.views where TABLE_NAME like @ViewNamePrefix + '%' order by TABLE_NAME";
                }
                else
                {
                    strQuery = "select * from information_schema.views where TABLE_NAME like @ViewNamePrefix + '%'";
                }

                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@ViewNamePrefix", vstrViewNamePrefix);
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtViews.Load(objCommand.ExecuteReader());

                if (rdtViews.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Uses the same sp_helptext call again, this time for a view name, and returns rows in the
        /// same line-per-row form.
        /// </summary>
        public bool SelectViewDefinition(ref DataTable rdtViewDefinition, string vstrViewName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "sp_helptext @objname";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@objname", vstrViewName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtViewDefinition.Load(objCommand.ExecuteReader());

                if (rdtViewDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Loads one COLUMNS row per column, giving data type, length and nullability. The query
        /// has no ORDER BY, so sort on ORDINAL_POSITION to get declaration order. An unknown table
        /// gives no rows and a false return, not an exception.
        /// </summary>
        public bool SelectTableDefinition(ref DataTable rdtTableDefinition, string vstrTableName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "select * from information_schema.columns where TABLE_NAME = @TableName";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@TableName", vstrTableName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtTableDefinition.Load(objCommand.ExecuteReader());

                if (rdtTableDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Narrows the column query to one table and one column, with null names sent as empty
        /// strings that match nothing. More than one row appears only when that table and column
        /// exist in several schemas.
        /// </summary>
        public bool SelectFieldDefinition(ref DataTable rdtTableDefinition, string vstrTableName, string vstrFieldName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "select * from information_schema.columns where TABLE_NAME = @TableName and column_name = @FieldName";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@TableName", vstrTableName ?? "");
                objCommand.Parameters.AddWithValue("@FieldName", vstrFieldName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtTableDefinition.Load(objCommand.ExecuteReader());

                if (rdtTableDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }

        /// <summary>
        /// Runs exactly the same query and parameter as SelectTableDefinition, so both return
        /// identical rows and results for the same table name.
        /// </summary>
        public bool SelectTableFieldsDefinition(ref DataTable rdtTableDefinition, string vstrTableName)
        {
            bool blnReturn = true;
            string strConnectionString = "";
            string strQuery = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnReturn = objConnection.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                strQuery = "select * from information_schema.columns where TABLE_NAME = @TableName";
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.Text;
                objCommand.CommandText = strQuery;
                objCommand.Parameters.AddWithValue("@TableName", vstrTableName ?? "");
                objCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtTableDefinition.Load(objCommand.ExecuteReader());

                if (rdtTableDefinition.Rows.Count == 0)
                {
                    blnReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException ex)
            {
                blnReturn = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }

            return blnReturn;
        }
    }
}
