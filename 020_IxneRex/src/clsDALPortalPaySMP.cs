#region

using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using IxneRex.Datasets.Standard;

#endregion

// <summary>
//      File:       DALPortalPaySMP.cs
//      Version:    1.0
//      Date:       13 May 2011
// 
//      Purpose:    The PortalPaySMP (Statutory Maternity Pay) entity is used to retrieve or store
//                  PortalPaySMP data.
// </summary>
namespace IxneRex
{
    /// <summary>
    /// This DAL class provides the database access layer for PortalPaySMP objects.
    /// </summary>
    public class clsDALPortalPaySMP
    {
        /// <summary>
        /// This method sets and executes a Select SQL against the passed PortalPaySMP datarow ( rdrPortalPaySMP ) for a user given lngPK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vintPK">User given lngPK for identifying a specific PortalPaySMP detail</param>
        /// <param name="rdtPortalPaySMP">Datatable Object containing the PortalPaySMP properties</param>
        /// <returns>true or false</returns>
        public bool SelectRow(Int32 vintPK, ref dstPortalPaySMP.tblPortalPaySMPDataTable rdtPortalPaySMP)
        {
            // Every method here reports results two ways. A false return means the call ran but
            // found or changed no rows. Any database or other error leaves as an exception, so
            // false never stands for an error.
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";

            try
            {
                // The connection string is fetched on every call. Each overload without connection
                // arguments opens and closes its own connection, so calls to them never share a
                // transaction.
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {

                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spSelect1PortalPaySMP";
                cmd.CommandText = strCommand;
                // The procedure takes the key as an int named @lngPK, and the name must match the
                // procedure's parameter exactly.
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;

                cnn.Open();
                // DataTable.Load adds to any rows already in the table. If the caller passes a
                // table that already holds rows, this reports success even when the key matches
                // nothing. Pass an empty table when the result must mean found or not found.
                rdtPortalPaySMP.Load(cmd.ExecuteReader());
                // No matching record is a normal outcome that returns false; it does not raise an
                // exception.
                if (rdtPortalPaySMP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Select SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP) for all PortalPaySMP properties
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="rdtPortalPaySMP">Datatable Object containing the PortalPaySMP properties</param>
        /// <returns>True or False</returns>
        public bool SelectRows(ref dstPortalPaySMP.tblPortalPaySMPDataTable rdtPortalPaySMP)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {

                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spSelectAllPortalPaySMP";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;

                cnn.Open();
                // As in SelectRow, Load keeps rows already in the passed table, and they count
                // toward the check below.
                rdtPortalPaySMP.Load(cmd.ExecuteReader());
                // False here means the procedure returned no rows and the table started empty.
                if (rdtPortalPaySMP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Delete SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP) using
        /// a user given lngPK and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vintPK">User given lngPK for identifying a unique record</param>
        /// <returns>True or False</returns>
        public bool DeleteRow(Int32 vintPK)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";
            int intDeletedRows = 0;

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spDelete1PortalPaySMP";
                cmd.CommandText = strCommand;
                // A key of zero or one that does not exist is not rejected here; it simply affects
                // no rows.
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;

                cnn.Open();
                // ExecuteNonQuery returns the affected row count. If the procedure turns row
                // counting off it returns -1, which passes the zero check below and is reported as
                // success.
                intDeletedRows = cmd.ExecuteNonQuery();
                // Deleting the same key a second time returns false, because nothing is left to
                // remove.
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
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Delete SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP).
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <returns>True or False</returns>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";
            int intDeletedRows = 0;

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new
                    SqlConnection(
                    strConnection))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // This procedure takes no filter, so one call removes every maternity pay record.
                strCommand = "spDeleteAllPortalPaySMP";
                cmd.CommandText = strCommand;
                cmd.Connection = cnn;

                cnn.Open();
                intDeletedRows = cmd.ExecuteNonQuery();
                // False when the table was already empty before the call.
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
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Insert SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP) for a user given lngPK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vdrPortalPaySMP">PortalPaySMP data row</param>
        /// <param name="rintPKRowJustInserted">(ref parameter for rintPKRowJustInserted)</param>
        /// <returns>True or False</returns>
        public bool InsertRow(
            dstPortalPaySMP.tblPortalPaySMPRow vdrPortalPaySMP,
            ref Int32 rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";
            clsDALPortalPaySMPParameter clsParameter = new
                clsDALPortalPaySMPParameter();

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // The insert and update procedures take the same row columns; only the operation
                // flag passed to SetParameter differs.
                strCommand = "spInsertPortalPaySMP";
                cmd.CommandText = strCommand;

                clsParameter.SetParameter(
                    ref
                        cmd,
                    vdrPortalPaySMP,
                    clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;
                cnn.Open();
                // The procedure must return the new key as an int in the first column of the first
                // row. A null, DBNull or differently typed value such as decimal makes this cast
                // throw.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            // Reaching this line always returns true; an insert failure only shows up as an
            // exception.
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Insert SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP) for a user given lngPK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vdrPortalPaySMP">PortalPaySMP data row</param>
        /// <param name="rintPKRowJustInserted">(ref parameter for rintPKRowJustInserted)</param>
        /// <returns>True or False</returns>
        public bool InsertRow(
            dstPortalPaySMP.tblPortalPaySMPRow vdrPortalPaySMP,
            ref Int32 rintPKRowJustInserted,
            ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            // In this overload the caller owns the connection and transaction. The connection must
            // already be open. This method never opens, closes, commits or rolls back; the ref
            // arguments are read but not reassigned.
            bool blnSuccess = true;
            string strCommand = "";
            clsDALPortalPaySMPParameter clsParameter = new
                clsDALPortalPaySMPParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spInsertPortalPaySMP";
                cmd.CommandText = strCommand;

                clsParameter.SetParameter(
                    ref
                        cmd,
                    vdrPortalPaySMP,
                    clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                // A command on a connection with a pending local transaction must carry that
                // transaction. Otherwise SqlClient throws InvalidOperationException when it
                // executes.
                cmd.Transaction = rtrn;
                // The same rule on the returned key applies as in the other InsertRow overload.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Update SQL against the passed PortalPaySMP datarow ( vdrPortalPaySMP ) for a user given lngPK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vdrPortalPaySMP">Dataset containing the PortalPaySMP properties</param>
        /// <returns>True or False</returns>
        public bool UpdateRow(dstPortalPaySMP.tblPortalPaySMPRow vdrPortalPaySMP)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";
            int intAffectedRows = 0;
            clsDALPortalPaySMPParameter clsParameter = new
                clsDALPortalPaySMPParameter();

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {

                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spUpdatePortalPaySMP";
                cmd.CommandText = strCommand;

                clsParameter.SetParameter(
                    ref
                        cmd,
                    vdrPortalPaySMP,
                    clsEnum.enmSQLOperation.Update);


                cmd.Connection = cnn;

                cnn.Open();
                // Zero affected rows means no record matched the key in the row, and the method
                // returns false. A -1 from a procedure with row counting off is reported as
                // success.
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
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Update SQL against the passed PortalPaySMP datarow ( vdrPortalPaySMP ) for a user given lngPK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vdrPortalPaySMP">Dataset containing the PortalPaySMP properties</param>
        /// <returns>True or False</returns>
        public bool UpdateRow(
            dstPortalPaySMP.tblPortalPaySMPRow vdrPortalPaySMP, ref SqlConnection rcnn,
            ref SqlTransaction rtrn)
        {
            // The caller owns the open connection and transaction, as in the transactional
            // InsertRow. A false result does not roll anything back; that choice is left to the
            // caller.
            bool blnSuccess = true;
            string strCommand = "";
            int intAffectedRows = 0;
            clsDALPortalPaySMPParameter clsParameter = new
                clsDALPortalPaySMPParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spUpdatePortalPaySMP";
                cmd.CommandText = strCommand;

                clsParameter.SetParameter(
                    ref
                        cmd,
                    vdrPortalPaySMP,
                    clsEnum.enmSQLOperation.Update);


                cmd.Connection = rcnn;
                // Omitting this on a connection with a pending transaction makes ExecuteNonQuery
                // throw InvalidOperationException.
                cmd.Transaction = rtrn;
                intAffectedRows = cmd.ExecuteNonQuery();
                if (intAffectedRows == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                // A bare throw keeps the original stack trace of the exception.
                blnSuccess = false;
                // Rethrow sql execption
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Select SQL against the passed PortalPaySMP datarow ( rdrPortalPaySMP ) for a user given lngWFK
        /// and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vintWFK">User given lngWFK for identifying the PortalPaySMP details</param>
        /// <param name="rdtPortalPaySMP">Datatable Object containing the PortalPaySMP properties</param>
        /// <returns>true or false</returns>
        public bool SelectByWFKPay(Int32 vintWFK, ref dstPortalPaySMP.tblPortalPaySMPDataTable rdtPortalPaySMP)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {

                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spSelectByWFKForPortalPaySMPByPortalPay";
                cmd.CommandText = strCommand;
                // This filter can match many rows. They are all added to the passed table,
                // together with any rows it already held.
                cmd.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalPaySMP.Load(cmd.ExecuteReader());
                // False only when nothing matched and the table started empty.
                if (rdtPortalPaySMP.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException e)
            {
                blnSuccess = false;
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

        /// <summary>
        /// This method sets and executes a Delete SQL against the passed PortalPaySMP datarow (rdrPortalPaySMP) using
        /// a user given lngFK and returns a boolean value. If value is returned then successful operation else failure.
        /// </summary>
        /// <param name="vintFK">User given lngFK for identifying the records</param>
        /// <returns>True or False</returns>
        public bool DeleteByFKPay(Int32 vintFK)
        {
            bool blnSuccess = true;
            string strConnection = "";
            string strCommand = "";
            int intDeletedRows = 0;

            try
            {
                clsConnection cls = new clsConnection();
                blnSuccess = cls.GetConnectionString(
                    ref
                        strConnection);

                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strCommand = "spDeleteByFKForPortalPaySMPByPay";
                cmd.CommandText = strCommand;
                // Every record carrying this foreign key is removed in one call, so the affected
                // count can be above one.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;

                cnn.Open();
                intDeletedRows = cmd.ExecuteNonQuery();
                // False when no record carries the key, including when an earlier call already
                // removed them.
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
                // Rethrow sql execption
                throw e;
            }
            catch (Exception e)
            {
                blnSuccess = false;
                // Rethrow system exception
                throw e;
            }
            return blnSuccess;
        }

    } //end of class DALPortalPaySMP
} //end of namespace IxneRex
