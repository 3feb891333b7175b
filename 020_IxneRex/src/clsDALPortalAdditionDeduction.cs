using System;

namespace IxneRex
{
    /// <summary>
    /// Reads and writes tblPortalAdditionDeduction rows through stored procedures. Overloads
    /// without a connection argument open and close their own connection on each call. Overloads
    /// taking rcnn and rtrn run on the caller's connection and transaction and leave opening,
    /// commit and rollback to the caller. A false return means nothing was found or affected;
    /// errors are rethrown, not turned into false.
    /// </summary>
    public class clsDALPortalAdditionDeduction
    {
        #region Method:SelectRow
        /// <summary>
        /// This method retrieves a row from PortalAdditionDeduction table into typed dataset.
        /// </summary>
        /// <param name="vlngWPK">Identifies the record to be retrieved.</param>
        /// <param name="rdtPortalAdditionDeduction">The data retrieved from the row is returned in this re-entrant parameter.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool SelectRow(long vlngWPK, ref Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                // The connection string comes back through the ref argument. The flag from
                // GetConnectionString is stored in blnResult and afterwards is only ever lowered,
                // never raised back to true.
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Select from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelect1PortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                // The key is bound as BigInt, the same width as the long identity that InsertRow
                // returns.
                cmd1.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    // DataTable.Load adds to whatever the caller's table already holds and merges rows
                    // that share a primary key. Pass an empty table if the count below must reflect
                    // only this query.
                    rdtPortalAdditionDeduction.Load(cmd1.ExecuteReader());

                    // False here means no row, not an error. For example, an unknown vlngWPK returns
                    // false and leaves an empty table empty.
                    if (rdtPortalAdditionDeduction.Rows.Count == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion Method:SelectRow

        #region Method:SelectRows
        /// <summary>
        /// This method retrieves all the rows from PortalAdditionDeduction table into typed dataset.
        /// </summary>
        /// <param name="rdtPortalAdditionDeduction">The data retrieved from the rows is returned in this re-entrant parameter.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool SelectRows(ref Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Select from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectAllPortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    rdtPortalAdditionDeduction.Load(cmd1.ExecuteReader());

                    // An empty database table returns false, the same way a missing row does in
                    // SelectRow.
                    if (rdtPortalAdditionDeduction.Rows.Count == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion Method:SelectRows

        #region Method:DeleteRow
        /// <summary>
        /// This method deletes a row from PortalAdditionDeduction table.
        /// </summary>
        /// <param name="vlngWPK">Identifies the record to be deleted.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Delete from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDelete1PortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cmd1.Parameters.Add("@lngWPK", System.Data.SqlDbType.BigInt).Value = vlngWPK;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    // ExecuteNonQuery returns the row count the procedure reports. Only 0 is treated
                    // as failure, so -1, as returned when row counts are switched off, still gives
                    // true.
                    intRowsAffected = cmd1.ExecuteNonQuery();

                    if (intRowsAffected == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion Method:DeleteRow

        #region Method:DeleteRows
        /// <summary>
        /// This method deletes all the rows from PortalAdditionDeduction table
        /// </summary>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool DeleteRows()
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Delete from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                // Removes every row in the table, with no key or company filter.
                strSQL = "spDeleteAllPortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    intRowsAffected = cmd1.ExecuteNonQuery();

                    // Deleting from a table that is already empty affects 0 rows and returns false.
                    if (intRowsAffected == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion Method:DeleteRows

        #region Method:InsertRow
        /// <summary>
        /// This method inserts a row into PortalAdditionDeduction table.
        /// </summary>
        /// <param name="vdrPortalAdditionDeduction">The value to insert into the row.</param>
        /// <param name="rlngWPKRowJustInserted">The identity value of the row created.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool InsertRow(Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionRow vdrPortalAdditionDeduction,
            ref long rlngWPKRowJustInserted)
        {
            // Inserts on a connection of its own, so the new row is committed independently of any
            // transaction the caller holds.
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";

            clsDALPortalAdditionDeductionParameter cls1 = new clsDALPortalAdditionDeductionParameter();

            try
            {
                IxneRex.clsConnection cls2 = new clsConnection();
                blnResult = cls2.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Insert New Row into PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertPortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cls1.SetParameter(ref cmd1, vdrPortalAdditionDeduction, IxneRex.clsEnum.enmSQLOperation.Insert);
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();

                    // The unboxing cast needs the first column of the first row to be a bigint. An int
                    // or decimal value throws InvalidCastException, and no result row gives null and a
                    // NullReferenceException.
                    rlngWPKRowJustInserted = (long)cmd1.ExecuteScalar();

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        /// <summary>
        /// This method inserts a row into PortalAdditionDeduction table.
        /// </summary>
        /// <param name="vdrPortalAdditionDeduction">The value to insert into the row.</param>
        /// <param name="rlngWPKRowJustInserted">The identity value of the row created.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool InsertRow(Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionRow vdrPortalAdditionDeduction,
            ref long rlngWPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            // Transactional overload. rcnn must already be open and rtrn must belong to it.
            // Nothing here opens, closes, commits or rolls back, so the new row is kept only if
            // the caller commits. The ref modifiers are never used to replace either object.
            bool blnResult = true;
            string strSQL = "";


            clsDALPortalAdditionDeductionParameter cls1 = new clsDALPortalAdditionDeductionParameter();

            try
            {

                // Insert New Row into PortalAdditionDeduction
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertPortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cls1.SetParameter(ref cmd1, vdrPortalAdditionDeduction, IxneRex.clsEnum.enmSQLOperation.Insert);
                cmd1.Connection = rcnn;
                // Setting Transaction is required. A command run on a connection with a pending
                // local transaction throws InvalidOperationException without it.
                cmd1.Transaction = rtrn;

                // The same bigint rule applies to the scalar. If it throws, rlngWPKRowJustInserted
                // keeps its incoming value, so rely on the exception, not on that value.
                rlngWPKRowJustInserted = (long)cmd1.ExecuteScalar();


            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion Method:InsertRow

        #region Method:UpdateRow
        /// <summary>
        /// This method updates a row in PortalAdditionDeduction table.
        /// </summary>
        /// <param name="vdrPortalAdditionDeduction">The data row values to be updated.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool UpdateRow(Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionRow vdrPortalAdditionDeduction)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            clsDALPortalAdditionDeductionParameter cls1 = new clsDALPortalAdditionDeductionParameter();

            try
            {
                IxneRex.clsConnection cls2 = new clsConnection();
                blnResult = cls2.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Update the PortalAdditionDeduction row
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdatePortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cls1.SetParameter(ref cmd1, vdrPortalAdditionDeduction, IxneRex.clsEnum.enmSQLOperation.Update);
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    intRowsAffected = cmd1.ExecuteNonQuery();

                    // 0 rows means no row matched the key that was sent, and this returns false rather
                    // than throwing.
                    if (intRowsAffected == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        /// <summary>
        /// This method updates a row in PortalAdditionDeduction table.
        /// </summary>
        /// <param name="vdrPortalAdditionDeduction">The data row values to be updated.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool UpdateRow(Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionRow vdrPortalAdditionDeduction,
            ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            // Transactional overload. rcnn must be open and rtrn must belong to it. The caller
            // commits or rolls back, so a false return here does not undo anything by itself.
            bool blnResult = true;
            string strSQL = "";
            int intRowsAffected = 0;

            clsDALPortalAdditionDeductionParameter cls1 = new clsDALPortalAdditionDeductionParameter();

            try
            {
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Update the PortalAdditionDeduction row
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdatePortalAdditionDeduction";
                cmd1.CommandText = strSQL;
                cls1.SetParameter(ref cmd1, vdrPortalAdditionDeduction, IxneRex.clsEnum.enmSQLOperation.Update);
                cmd1.Connection = rcnn;
                // The transaction must be set for the same reason as in the transactional
                // InsertRow.
                cmd1.Transaction = rtrn;
                intRowsAffected = cmd1.ExecuteNonQuery();

                // 0 rows gives false. Whether to roll back rtrn is left to the caller.
                if (intRowsAffected == 0)
                {
                    blnResult = false;
                }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnResult = false;
                throw;
            }
            catch (System.Exception)
            {
                blnResult = false;
                throw;
            }

            return blnResult;
        }
        #endregion Method:UpdateRow

        #region "methods:CUSTOM"

        #region method: SelectByFKCompany
        /// <summary>
        /// This method selects records based upon a single field.
        /// </summary>
        /// <param name="vintFK">Identifies the records to retrieve based upon the key field.
        /// The "FK" in the name signifies the field used as a Foreign Key.
        /// There may be many records with the same value.</param>
        /// <param name="rdtPortalAdditionDeduction">The data retrieved from the rows is returned in this re-entrant parameter.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool SelectByFKCompany(int vintFK, ref Datasets.Standard.dstPortalAdditionDeduction.tblPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Select from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForPortalAdditionDeductionByCompany";
                cmd1.CommandText = strSQL;
                // The company key is Int, unlike the BigInt row key, and is sent as @lngFK.
                cmd1.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    rdtPortalAdditionDeduction.Load(cmd1.ExecuteReader());

                    // Many rows may come back for one company. False only when the table holds no rows
                    // after loading; with a non-empty table passed in, the result is true even if
                    // nothing was loaded.
                    if (rdtPortalAdditionDeduction.Rows.Count == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion method: SelectByFKCompany

        #region method: DeleteByFKCompany
        /// <summary>
        /// This method deletes a record(s) based upon a single field.  
        /// This is typically only applied to a foreign key field.
        /// </summary>
        /// <param name="vintFK">Identifies the records to delete based upon the key field.
        /// The "FK" in the name signifies the field used as a Foreign Key.
        /// There may be many records with the same value.</param>
        /// <returns>Returns true if no errors were encountered.</returns>
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                IxneRex.clsConnection cls1 = new clsConnection();
                blnResult = cls1.GetConnectionString(ref strConnectionString);

                // DataAccess to SQL Server
                System.Data.SqlClient.SqlConnection cnn1 = new System.Data.SqlClient.SqlConnection(strConnectionString);
                System.Data.SqlClient.SqlCommand cmd1 = new System.Data.SqlClient.SqlCommand();

                // Delete from PortalAdditionDeduction
                cmd1.CommandType = System.Data.CommandType.StoredProcedure;
                // Removes every row for the company in a single call.
                strSQL = "spDeleteByFKForPortalAdditionDeductionByCompany";
                cmd1.CommandText = strSQL;
                cmd1.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
                cmd1.Connection = cnn1;
                using (cnn1)
                {
                    cnn1.Open();
                    intRowsAffected = cmd1.ExecuteNonQuery();

                    // A company with no rows gives 0 affected and false, so false does not mean the
                    // delete failed.
                    if (intRowsAffected == 0)
                    {
                        blnResult = false;
                    }

                    cnn1.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException snlStandard)
            {
                blnResult = false;
                throw snlStandard;
            }
            catch (System.Exception enlStandard)
            {
                blnResult = false;
                throw enlStandard;
            }

            return blnResult;
        }
        #endregion method: DeleteByFKCompany
        #endregion "methods:CUSTOM"
    }
}
