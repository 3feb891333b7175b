namespace IxneRex
{
    using IxneRex.Datasets.Standard;
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Data access for tblPortalBeneficiary rows. Connection, transaction and return rules are the
    /// same as in clsDALPortalPaySAP. Keys here are long and are sent as SqlDbType.BigInt.
    /// </summary>
    public class clsDALPortalBeneficiary
    {
        /// <summary>
        /// Loads the row with key vlngWPK into rdtPortalBeneficiary. Returns false when the table
        /// holds no rows after loading.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalBeneficiary.tblPortalBeneficiaryDataTable rdtPortalBeneficiary)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelect1PortalBeneficiary";
                command.CommandText = text;
                command.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    // Load adds to rows already in the table, and those rows also count in the check
                    // below.
                    rdtPortalBeneficiary.Load(command.ExecuteReader());
                    if (rdtPortalBeneficiary.Rows.Count == 0)
                    {
                        flag = false;
                    }
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Loads every row. Returns false when the table is still empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstPortalBeneficiary.tblPortalBeneficiaryDataTable rdtPortalBeneficiary)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelectAllPortalBeneficiary";
                command.CommandText = text;
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    rdtPortalBeneficiary.Load(command.ExecuteReader());
                    if (rdtPortalBeneficiary.Rows.Count == 0)
                    {
                        flag = false;
                    }
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Deletes the row with key vlngWPK. Returns false when no row was affected.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spDelete1PortalBeneficiary";
                command.CommandText = text;
                command.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    num = command.ExecuteNonQuery();
                    if (num == 0)
                    {
                        flag = false;
                    }
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Deletes every row. Returns false when the table was already empty.
        /// </summary>
        public bool DeleteRows()
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spDeleteAllPortalBeneficiary";
                command.CommandText = text;
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    num = command.ExecuteNonQuery();
                    if (num == 0)
                    {
                        flag = false;
                    }
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Inserts the row on a new connection and passes the new key back through
        /// rlngWPKRowJustInserted, which is left unchanged if the call throws.
        /// </summary>
        public bool InsertRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref long rlngWPKRowJustInserted)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            clsDALPortalBeneficiaryParameter parameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spInsertPortalBeneficiary";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Insert);
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    // The procedure must return the new key as a bigint. An int value throws
                    // InvalidCastException even though it would fit in a long, and a result with no
                    // rows throws NullReferenceException.
                    rlngWPKRowJustInserted = (long)command.ExecuteScalar();
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Runs the insert inside the caller's transaction. rcnn must be open and rtrn begun on it.
        /// Commit and rollback are left to the caller.
        /// </summary>
        public bool InsertRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool flag = true;
            string text = "";
            clsDALPortalBeneficiaryParameter parameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spInsertPortalBeneficiary";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Insert);
                command.Connection = rcnn;
                // The command must carry the connection's pending transaction, or SqlClient
                // refuses to run it.
                command.Transaction = rtrn;
                rlngWPKRowJustInserted = (long)command.ExecuteScalar();
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Updates the row described by vdrPortalBeneficiary. Returns false when the procedure
        /// affected no row.
        /// </summary>
        public bool UpdateRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            clsDALPortalBeneficiaryParameter parameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                SqlConnection connection2 = new SqlConnection(connectionString);
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spUpdatePortalBeneficiary";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Update);
                command.Connection = connection2;
                connection2.Open();
                try
                {
                    num = command.ExecuteNonQuery();
                    if (num == 0)
                    {
                        flag = false;
                    }
                }
                finally
                {
                    connection2.Close();
                }
            }
            catch (SqlException exception)
            {
                flag = false;
                throw exception;
            }
            catch (Exception exception2)
            {
                flag = false;
                throw exception2;
            }
            return flag;
        }

        /// <summary>
        /// Runs the update inside the caller's transaction, under the same rules as the
        /// transactional InsertRow. A false return does not undo earlier work in rtrn.
        /// </summary>
        public bool UpdateRow(dstPortalBeneficiary.tblPortalBeneficiaryRow vdrPortalBeneficiary, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool flag = true;
            string text = "";
            int num = 0;
            clsDALPortalBeneficiaryParameter parameter = new clsDALPortalBeneficiaryParameter();
            try
            {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spUpdatePortalBeneficiary";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalBeneficiary, clsEnum.enmSQLOperation.Update);
                command.Connection = rcnn;
                command.Transaction = rtrn;
                num = command.ExecuteNonQuery();
                if (num == 0)
                {
                    flag = false;
                }
            }
            catch (SqlException)
            {
                flag = false;
                throw;
            }
            catch (Exception)
            {
                flag = false;
                throw;
            }
            return flag;
        }
    }
}
