/*
 * Runs the portal report stored procedures on SQL Server. Reads fill a typed tblPortalReport table
 * that the caller passes in, and writes report success as a bool. Each standalone method gets a
 * connection string from clsConnection, opens its own SqlConnection inside a using block, runs one
 * procedure and closes it. The overloads that take a connection and a transaction run on the
 * caller's open connection instead, and leave opening, committing and closing to the caller.
 * Insert and update pass parameter binding to clsDALPortalReportParameter.SetParameter with an
 * operation flag. A false result means nothing was found or affected, while errors reach the
 * caller as exceptions.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Declares no fields, so no state carries from one call to the next. Each method builds its
    /// own command and, apart from the transactional overloads, its own connection.
    /// </summary>
    public class clsDALPortalReport
    {
        /// <summary>
        /// Loads the rows that spSelect1PortalReport returns for vlngWPK into rdtPortalReport, and
        /// returns false when the table is empty afterwards. Rows go into the table the caller
        /// passes, and nothing is cleared first.
        /// </summary>
        public bool SelectRow(long vlngWPK, 
            ref dstPortalReport.tblPortalReportDataTable rdtPortalReport)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                // The connection-string lookup sets the starting result, and later steps can only
                // lower it to false. A false here is therefore returned even when the query runs,
                // yet the method still goes on with whatever string came back.
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                // If an exception leaves before the Close call below, the using block still
                // disposes the connection, so the failure paths leave no connection open.
                using (SqlConnection cnnSelect1PortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelect1PortalReport = new SqlCommand();
                cmdSelect1PortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelect1PortalReport";
                cmdSelect1PortalReport.CommandText = stSQLString;            
                // The key is sent as BigInt to match the long argument, and the name has to match
                // the parameter the procedure declares.
                cmdSelect1PortalReport.Parameters.Add
                    ("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmdSelect1PortalReport.Connection = cnnSelect1PortalReport;
                cnnSelect1PortalReport.Open();
                SqlDataReader rdrSelect1PortalReport = cmdSelect1PortalReport.ExecuteReader();
                // DataTable.Load reads the reader to its end and adds its rows to any rows the
                // table already holds, merging by primary key where the table defines one.
                rdtPortalReport.Load(rdrSelect1PortalReport);
                // The count covers the whole table, not only the rows this call added. If the
                // caller's table already held 3 rows and the procedure returns none, the count is
                // 3 and the method returns true.
                if (rdtPortalReport.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelect1PortalReport.Close();
                }
            }
            catch (SqlException SQLException)
            {
                // A failure is not turned into a false return, because the exception is rethrown.
                // Callers must handle exceptions as well as test the bool.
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
        /// Loads every row that spSelectAllPortalReport returns into the caller's table, with no
        /// parameters. An empty result yields false only if the table also started empty.
        /// </summary>
        public bool SelectRows(
            ref dstPortalReport.tblPortalReportDataTable rdtPortalReport)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectAllPortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectAllPortalReport = new SqlCommand();
                cmdSelectAllPortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectAllPortalReport";
                cmdSelectAllPortalReport.CommandText = stSQLString;
                cmdSelectAllPortalReport.Connection = cnnSelectAllPortalReport;
                cnnSelectAllPortalReport.Open();
                SqlDataReader rdrSelectAllPortalReport = cmdSelectAllPortalReport.ExecuteReader();
                rdtPortalReport.Load(rdrSelectAllPortalReport);
                if (rdtPortalReport.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectAllPortalReport.Close();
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
        /// Deletes through spDelete1PortalReport using the BigInt key vlngWPK. Returns false when
        /// the procedure reports that no row was affected.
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
                using (SqlConnection cnnDelete1PortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDelete1PortalReport = new SqlCommand();
                cmdDelete1PortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDelete1PortalReport";
                cmdDelete1PortalReport.CommandText = stSQLString;
                cmdDelete1PortalReport.Parameters.Add
                    ("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                cmdDelete1PortalReport.Connection = cnnDelete1PortalReport;
                cnnDelete1PortalReport.Open();
                // Only an affected count of exactly 0 counts as failure. If the procedure
                // suppresses row counts, ExecuteNonQuery returns -1 and the method reports true.
                intRowAffected = cmdDelete1PortalReport.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDelete1PortalReport.Close();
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
        /// Runs spDeleteAllPortalReport with no parameters. A call that the procedure reports as
        /// affecting 0 rows returns false, not success, even though no error occurred.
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
                using (SqlConnection cnnDeleteAllPortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteAllPortalReport = new SqlCommand();
                cmdDeleteAllPortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteAllPortalReport";
                cmdDeleteAllPortalReport.CommandText = stSQLString;
                cmdDeleteAllPortalReport.Connection = cnnDeleteAllPortalReport;
                cnnDeleteAllPortalReport.Open();
                intRowAffected = cmdDeleteAllPortalReport.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteAllPortalReport.Close();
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
        /// Inserts one row built from vdrPortalReport on a connection of its own, and hands back
        /// the new key through rlngWPKRowJustInserted. The ref argument is written only when
        /// ExecuteScalar completes and the cast succeeds.
        /// </summary>
        public bool InsertRow(dstPortalReport.tblPortalReportRow vdrPortalReport, 
            ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            // The parameter helper is created outside the try. An exception while constructing it
            // reaches the caller without passing through the catch blocks below.
            clsDALPortalReportParameter DALPortalReportParameter = new clsDALPortalReportParameter();

            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnInsertPortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdInsertPortalReport = new SqlCommand();
                cmdInsertPortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spInsertPortalReport";
                cmdInsertPortalReport.CommandText = stSQLString;
                // Binding is left to SetParameter, which gets the command by ref, the row and the
                // Insert flag. UpdateRow calls the same helper with the Update flag.
                DALPortalReportParameter.SetParameter(
                    ref cmdInsertPortalReport,
                    vdrPortalReport,
                    clsEnum.enmSQLOperation.Insert);
                cmdInsertPortalReport.Connection = cnnInsertPortalReport;
                cnnInsertPortalReport.Open();
                // ExecuteScalar returns the first column of the first row the procedure yields.
                // The unboxing cast needs an Int64 there exactly, so a null result or another
                // numeric type such as decimal throws, and no key is written.
                rlngWPKRowJustInserted =
                (Int64)cmdInsertPortalReport.ExecuteScalar();
                cnnInsertPortalReport.Close();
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
            // Insert makes no affected-row check, so this overload returns false only when the
            // connection-string lookup returned false.
            return blnSuccess;
        }
        /// <summary>
        /// Inserts within the caller's transaction, so rcnn must already be open and rtrn must have
        /// been begun on it. Nothing here opens, commits, rolls back or closes anything, so the
        /// caller decides whether the insert is kept.
        /// </summary>
        public bool InsertRow(dstPortalReport.tblPortalReportRow vdrPortalReport,
            ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            clsDALPortalReportParameter DALPortalReportParameter = new clsDALPortalReportParameter();

            try
            {
                SqlCommand cmdInsertPortalReport = new SqlCommand();
                cmdInsertPortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spInsertPortalReport";
                cmdInsertPortalReport.CommandText = stSQLString;
                DALPortalReportParameter.SetParameter(
                    ref cmdInsertPortalReport,
                    vdrPortalReport,
                    clsEnum.enmSQLOperation.Insert);
                cmdInsertPortalReport.Connection = rcnn;
                // SqlClient refuses to run a command on a connection with a pending local
                // transaction unless the command's Transaction is that transaction, so this
                // assignment is required.
                cmdInsertPortalReport.Transaction = rtrn;
                rlngWPKRowJustInserted =
                (Int64)cmdInsertPortalReport.ExecuteScalar();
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
            // This overload does no connection-string lookup, so it returns true whenever
            // ExecuteScalar completes, and every failure surfaces as an exception.
            return blnSuccess;
        }
        /// <summary>
        /// Sends vdrPortalReport to spUpdatePortalReport on a connection of its own. Returns false
        /// when the procedure reports 0 affected rows.
        /// </summary>
        public bool UpdateRow(
            dstPortalReport.tblPortalReportRow vdrPortalReport)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            clsDALPortalReportParameter DALPortalReportParameter = new clsDALPortalReportParameter();

            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnUpdatePortalReport = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdUpdatePortalReport = new SqlCommand();
                cmdUpdatePortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spUpdatePortalReport";
                cmdUpdatePortalReport.CommandText = stSQLString;
                // Uses the same helper as InsertRow, but passes the Update flag instead of Insert.
                DALPortalReportParameter.SetParameter(
                    ref cmdUpdatePortalReport, 
                    vdrPortalReport,
                    clsEnum.enmSQLOperation.Update);
                cmdUpdatePortalReport.Connection = cnnUpdatePortalReport;
                cnnUpdatePortalReport.Open();
                intRowAffected = cmdUpdatePortalReport.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnUpdatePortalReport.Close();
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
        /// The update counterpart that runs on the caller's open connection and transaction. As
        /// with the transactional insert, the caller owns commit, rollback and closing.
        /// </summary>
        public bool UpdateRow(
            dstPortalReport.tblPortalReportRow vdrPortalReport, 
            ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            int intRowAffected = 0;
            clsDALPortalReportParameter DALPortalReportParameter = new clsDALPortalReportParameter();

            try
            {
                SqlCommand cmdUpdatePortalReport = new SqlCommand();
                cmdUpdatePortalReport.CommandType = CommandType.StoredProcedure;
                stSQLString = "spUpdatePortalReport";
                cmdUpdatePortalReport.CommandText = stSQLString;
                DALPortalReportParameter.SetParameter(
                    ref cmdUpdatePortalReport,
                    vdrPortalReport, 
                    clsEnum.enmSQLOperation.Update);
                cmdUpdatePortalReport.Connection = rcnn;
                cmdUpdatePortalReport.Transaction = rtrn;
                intRowAffected = cmdUpdatePortalReport.ExecuteNonQuery();
                // A false result here undoes nothing. Rolling back is left to the caller that
                // holds rtrn.
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // The bare throw rethrows the original exception object with its stack trace
                // intact.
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
        /// Loads the rows that spSelectByFKEmployeeForPortalReportByCompany returns for the int key
        /// vintFK. As with the other selects, rows are added to the caller's table and an empty
        /// table gives false.
        /// </summary>
        public bool SelectByFKEmployee(int vintFK,
            ref dstPortalReport.tblPortalReportDataTable rdtPortalReport)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectByFKEmployeeForPortalReportByCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectByFKEmployeeForPortalReportByCompany = new SqlCommand();
                cmdSelectByFKEmployeeForPortalReportByCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectByFKEmployeeForPortalReportByCompany";
                cmdSelectByFKEmployeeForPortalReportByCompany.CommandText = stSQLString;
                cmdSelectByFKEmployeeForPortalReportByCompany.Parameters.Add
                    ("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSelectByFKEmployeeForPortalReportByCompany.Connection = cnnSelectByFKEmployeeForPortalReportByCompany;
                cnnSelectByFKEmployeeForPortalReportByCompany.Open();
                SqlDataReader rdrSelectByFKEmployeeForPortalReportByCompany = cmdSelectByFKEmployeeForPortalReportByCompany.ExecuteReader();
                rdtPortalReport.Load(rdrSelectByFKEmployeeForPortalReportByCompany);
                if (rdtPortalReport.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectByFKEmployeeForPortalReportByCompany.Close();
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
        /// Runs spSelectByFKForPortalReportByCompany for vintFK. The procedure called is the one
        /// held in stSQLString, whatever the local variable names say.
        /// </summary>
        public bool SelectByFKCompany(int vintFK,
            ref dstPortalReport.tblPortalReportDataTable rdtPortalReport)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnSelectByFKForPortalReportByEmployee = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdSelectByFKForPortalReportByEmployee = new SqlCommand();
                cmdSelectByFKForPortalReportByEmployee.CommandType = CommandType.StoredProcedure;
                stSQLString = "spSelectByFKForPortalReportByCompany";
                cmdSelectByFKForPortalReportByEmployee.CommandText = stSQLString;
                cmdSelectByFKForPortalReportByEmployee.Parameters.Add
                    ("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSelectByFKForPortalReportByEmployee.Connection = cnnSelectByFKForPortalReportByEmployee;
                cnnSelectByFKForPortalReportByEmployee.Open();
                SqlDataReader rdrSelectByFKForPortalReportByEmployee = cmdSelectByFKForPortalReportByEmployee.ExecuteReader();
                rdtPortalReport.Load(rdrSelectByFKForPortalReportByEmployee);
                if (rdtPortalReport.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSelectByFKForPortalReportByEmployee.Close();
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
        /// Deletes through spDeleteByFKForPortalReportByCompany by int key. Returns false when 0
        /// rows were reported affected, so a key with no matching rows reports false.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDeleteByFKForPortalReportByCompany = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteByFKForPortalReportByCompany = new SqlCommand();
                cmdDeleteByFKForPortalReportByCompany.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteByFKForPortalReportByCompany";
                cmdDeleteByFKForPortalReportByCompany.CommandText = stSQLString;
                cmdDeleteByFKForPortalReportByCompany.Parameters.Add
                    ("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdDeleteByFKForPortalReportByCompany.Connection = cnnDeleteByFKForPortalReportByCompany;
                cnnDeleteByFKForPortalReportByCompany.Open();
                intRowAffected = cmdDeleteByFKForPortalReportByCompany.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteByFKForPortalReportByCompany.Close();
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
        /// Works like DeleteByFKCompany but runs spDeleteByFKForPortalReportByEmployee. Both open a
        /// connection of their own and take no transaction.
        /// </summary>
        public bool DeleteByFKEmployee(int vintFK)
        {
            bool blnSuccess = true;
            string stSQLString = "";
            string stDBConnectionString = "";
            int intRowAffected = 0;
            try
            {
                clsConnection DBConnectionString = new clsConnection();
                blnSuccess = DBConnectionString.GetConnectionString(ref stDBConnectionString);
                using (SqlConnection cnnDeleteByFKForPortalReportByEmployee = new SqlConnection(stDBConnectionString))
                {
                SqlCommand cmdDeleteByFKForPortalReportByEmployee = new SqlCommand();
                cmdDeleteByFKForPortalReportByEmployee.CommandType = CommandType.StoredProcedure;
                stSQLString = "spDeleteByFKForPortalReportByEmployee";
                cmdDeleteByFKForPortalReportByEmployee.CommandText = stSQLString;
                cmdDeleteByFKForPortalReportByEmployee.Parameters.Add
                    ("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdDeleteByFKForPortalReportByEmployee.Connection = cnnDeleteByFKForPortalReportByEmployee;
                cnnDeleteByFKForPortalReportByEmployee.Open();
                intRowAffected = cmdDeleteByFKForPortalReportByEmployee.ExecuteNonQuery();
                if (intRowAffected == 0)
                {
                    blnSuccess = false;
                }
                cnnDeleteByFKForPortalReportByEmployee.Close();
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
