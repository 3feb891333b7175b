/*
 * Runs the stored procedures behind one typed DataTable of end-of-year totals: select one row by
 * key, select all rows, delete one, delete all, insert, update, and select or delete by a company
 * foreign key. Each self-contained method gets a connection string from clsConnection, opens its
 * own SqlConnection in a using block, runs one procedure and turns the row count into a bool. Two
 * overloads instead run on a connection and transaction the caller already holds, so several
 * writes can share one commit. Insert and update parameters come from
 * clsDALPortalEOYTotalsParameter.SetParameter, which receives an operation flag. The class keeps
 * no state between calls.
 */
using System;
namespace IxneRex
{
    /// <summary>
    /// The class has no fields, so calls never affect each other and a new instance per call
    /// behaves the same as a reused one.
    /// </summary>
    public class clsDALPortalEOYTotals
    {
        /// <summary>
        /// Fills the caller's table with the result of spSelect1PortalEOYTotals for one key and
        /// returns whether the table ends up with any rows.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsDataTable rdtPortalEOYTotals)
        {
            bool blnFoundRow = true;
            string strProcName = "";
            string strConnectionString = "";
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                // The return flag starts as whatever GetConnectionString reports. Later steps in
                // the method can only lower it to false, never raise it back to true.
                blnFoundRow = objclsConnection.GetConnectionString(ref strConnectionString);

                // The using block disposes the connection even when an exception leaves the block.
                // The explicit Close further down runs only on the success path.
                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spSelect1PortalEOYTotals";
                cmm.CommandText = strProcName;
                // The key is sent as BigInt to match the long argument, under the parameter name
                // @lngWPK that the procedure expects.
                cmm.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;
                cmm.Connection = cnn;
                cnn.Open();
                // DataTable.Load adds to the rows the table already holds, or merges with them
                // when the table has a primary key. It does not clear the table first.
                rdtPortalEOYTotals.Load(cmm.ExecuteReader());
                // The count covers every row in the table, including rows loaded earlier. A table
                // passed in non-empty therefore yields true even when the procedure returned
                // nothing.
                if (rdtPortalEOYTotals.Rows.Count == 0)
                {
                    blnFoundRow = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnFoundRow = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnFoundRow = false;
                throw exp;
            }
            return blnFoundRow;
        }
        /// <summary>
        /// Loads every row returned by spSelectAllPortalEOYTotals into the caller's table. It
        /// returns false when the table is still empty afterwards, for example when the database
        /// table has no rows.
        /// </summary>
        public bool SelectRows(ref IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsDataTable rdtPortalEOYTotals)
        {
            bool blnFoundRows = true;
            string strProcName = "";
            string strConnectionString = "";
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnFoundRows = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spSelectAllPortalEOYTotals";
                cmm.CommandText = strProcName;
                cmm.Connection = cnn;
                cnn.Open();
                rdtPortalEOYTotals.Load(cmm.ExecuteReader());
                if (rdtPortalEOYTotals.Rows.Count == 0)
                {
                    blnFoundRows = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnFoundRows = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnFoundRows = false;
                throw exp;
            }
            return blnFoundRows;
        }
        /// <summary>
        /// Runs spDelete1PortalEOYTotals for one key and reports whether any row was affected. A
        /// key that matches nothing returns false rather than throwing.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnRowDeleted = true;
            string strProcName = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnRowDeleted = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spDelete1PortalEOYTotals";
                cmm.CommandText = strProcName;
                cmm.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;
                cmm.Connection = cnn;
                cnn.Open();
                // ExecuteNonQuery returns -1 when the procedure runs with SET NOCOUNT ON. Since -1
                // is not 0, that case still counts as a successful delete.
                intRowsAffected = cmm.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnRowDeleted = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowDeleted = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowDeleted = false;
                throw exp;
            }
            return blnRowDeleted;
        }
        /// <summary>
        /// Runs spDeleteAllPortalEOYTotals with no parameters and returns true when at least one
        /// row was removed.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnRowsDeleted = true;
            string strProcName = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnRowsDeleted = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spDeleteAllPortalEOYTotals";
                cmm.CommandText = strProcName;
                cmm.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmm.ExecuteNonQuery();
                // When the table was already empty, zero rows are affected and the result is
                // false, even though the procedure succeeded.
                if (intRowsAffected == 0)
                {
                    blnRowsDeleted = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowsDeleted = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowsDeleted = false;
                throw exp;
            }
            return blnRowsDeleted;
        }
        /// <summary>
        /// Inserts one typed row through spInsertPortalEOYTotals on a connection of its own. It
        /// writes the new key into the ref argument, and that argument keeps its incoming value if
        /// the call throws.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsRow vdrPortalEOYTotals, ref long rlngWPKRowJustInserted)
        {
            bool blnRowInserted = true;
            string strProcName = "";
            string strConnectionString = "";
            clsDALPortalEOYTotalsParameter objParam = new clsDALPortalEOYTotalsParameter();
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnRowInserted = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertPortalEOYTotals";
                cmm.CommandText = strProcName;
                // SetParameter fills the command's parameters from the row's columns. It is told
                // this is an Insert so it can pick the parameter set for that operation.
                objParam.SetParameter(ref cmm, vdrPortalEOYTotals, IxneRex.clsEnum.enmSQLOperation.Insert);
                cmm.Connection = cnn;
                cnn.Open();
                // ExecuteScalar reads the first column of the first row the procedure returns, and
                // the cast requires that value to be a boxed long (bigint). A null result, a
                // DBNull result or a value of another numeric type makes the cast throw, so no key
                // is written.
                rlngWPKRowJustInserted =(long)cmm.ExecuteScalar();
                // Only the connection string check can make this overload return false. Every
                // other failure surfaces as an exception.
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowInserted = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowInserted = false;
                throw exp;
            }
            return blnRowInserted;
        }
        /// <summary>
        /// Insert variant for use inside a transaction the caller controls. It neither opens,
        /// closes, commits nor rolls back anything, so rcnn must already be open and rtrn must
        /// belong to it.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsRow vdrPortalEOYTotals, ref long rlngWPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRowInserted = true;
            string strProcName = "";
            clsDALPortalEOYTotalsParameter objParam = new clsDALPortalEOYTotalsParameter();
            try
            {
                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertPortalEOYTotals";
                cmm.CommandText = strProcName;
                objParam.SetParameter(ref cmm, vdrPortalEOYTotals, IxneRex.clsEnum.enmSQLOperation.Insert);
                cmm.Connection = rcnn;
                // SqlClient rejects a command run on a connection that has an active transaction
                // unless the command's Transaction is set to that transaction.
                cmm.Transaction = rtrn;
                rlngWPKRowJustInserted = (long)cmm.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowInserted = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowInserted = false;
                throw exp;
            }
            return blnRowInserted;
        }
        /// <summary>
        /// Updates one typed row through spUpdatePortalEOYTotals on its own connection and returns
        /// false when the procedure reports zero affected rows, for example when no row matches the
        /// key in the parameters.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsRow vdrPortalEOYTotals)
        {
            bool blnRowUpdated = true;
            string strProcName = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            clsDALPortalEOYTotalsParameter objParam = new clsDALPortalEOYTotalsParameter();
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnRowUpdated = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdatePortalEOYTotals";
                cmm.CommandText = strProcName;
                // The Update flag tells SetParameter to build the parameter set for an update
                // rather than an insert.
                objParam.SetParameter(ref cmm, vdrPortalEOYTotals, IxneRex.clsEnum.enmSQLOperation.Update);
                cmm.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmm.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnRowUpdated = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowUpdated = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowUpdated = false;
                throw exp;
            }
            return blnRowUpdated;
        }
        /// <summary>
        /// Update variant that joins the caller's open connection and transaction. Committing or
        /// rolling back the work, and closing the connection, remain the caller's job.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsRow vdrPortalEOYTotals, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnRowUpdated = true;
            string strProcName = "";
            int intRowsAffected = 0;
            clsDALPortalEOYTotalsParameter objParam = new clsDALPortalEOYTotalsParameter();
            try
            {
                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdatePortalEOYTotals";
                cmm.CommandText = strProcName;
                objParam.SetParameter(ref cmm, vdrPortalEOYTotals, IxneRex.clsEnum.enmSQLOperation.Update);
                cmm.Connection = rcnn;
                cmm.Transaction = rtrn;
                // As in the other counted calls, -1 from a procedure using NOCOUNT is treated as
                // success and only exactly 0 gives false.
                intRowsAffected = cmm.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnRowUpdated = false;
                }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnRowUpdated = false;
                throw;
            }
            catch (System.Exception)
            {
                blnRowUpdated = false;
                throw;
            }
            return blnRowUpdated;
        }
        /// <summary>
        /// Loads the rows that spSelectByFKForPortalEOYTotalsByCompany returns for one company key
        /// into the caller's table. It follows the same rules as SelectRow for existing rows and
        /// the empty result.
        /// </summary>
        public bool SelectByFKCompany(System.Int32 vintFK, ref IxneRex.Datasets.Standard.dstPortalEOYTotals.tblPortalEOYTotalsDataTable rdtPortalEOYTotals)
        {
            bool blnFoundRows = true;
            string strProcName = "";
            string strConnectionString = "";
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnFoundRows = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPortalEOYTotalsByCompany";
                cmm.CommandText = strProcName;
                // The company key is sent as a 32-bit Int, even though the parameter name is
                // @lngFK.
                cmm.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
                cmm.Connection = cnn;
                cnn.Open();
                rdtPortalEOYTotals.Load(cmm.ExecuteReader());
                if (rdtPortalEOYTotals.Rows.Count == 0)
                {
                    blnFoundRows = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnFoundRows = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnFoundRows = false;
                throw exp;
            }
            return blnFoundRows;
        }
        /// <summary>
        /// Deletes every row linked to one company key through
        /// spDeleteByFKForPortalEOYTotalsByCompany and returns true when any row was affected.
        /// </summary>
        public bool DeleteByFKCompany(System.Int32 vintFK)
        {
            bool blnRowDeleted = true;
            string strProcName = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                IxneRex.clsConnection objclsConnection = new clsConnection();
                blnRowDeleted = objclsConnection.GetConnectionString(ref strConnectionString);

                using (System.Data.SqlClient.SqlConnection cnn = new System.Data.SqlClient.SqlConnection(strConnectionString))
                {

                System.Data.SqlClient.SqlCommand cmm;
                cmm = new System.Data.SqlClient.SqlCommand();
                cmm.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalEOYTotalsByCompany";
                cmm.CommandText = strProcName;
                cmm.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
                cmm.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmm.ExecuteNonQuery();
                // A company with no matching rows gives zero affected rows, so the method returns
                // false without raising an error.
                if (intRowsAffected == 0)
                {
                    blnRowDeleted = false;
                }
                cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException sqlExp)
            {
                blnRowDeleted = false;
                throw sqlExp;
            }
            catch (System.Exception exp)
            {
                blnRowDeleted = false;
                throw exp;
            }
            return blnRowDeleted;
        }

    }
}
