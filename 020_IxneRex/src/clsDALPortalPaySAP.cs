namespace IxneRex
{
    using IxneRex.Datasets.Standard;
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Data access for tblPortalPaySAP rows. Every method calls one stored procedure. Methods
    /// without a connection argument open their own connection from clsConnection. The overloads
    /// taking rcnn and rtrn run on the caller's connection and transaction. Database and other
    /// errors reach the caller as exceptions, so a false return only means the call ran but found
    /// or changed no rows.
    /// </summary>
    public class clsDALPortalPaySAP
    {
        /// <summary>
        /// Loads the row whose key is vintPK into rdtPortalPaySAP. Returns false when the table
        /// holds no rows after loading.
        /// </summary>
        public bool SelectRow(int vintPK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelect1PortalPaySAP";
                command.CommandText = text;
                // The key goes out as SqlDbType.Int, matching the int argument. The beneficiary
                // class uses BigInt keys instead.
                command.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                command.Connection = connection2;
                connection2.Open();
                // Load adds to whatever the table already holds. The count below therefore
                // includes rows the caller loaded earlier, so pass an empty table if false should
                // mean "not found".
                rdtPortalPaySAP.Load(command.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    flag = false;
                }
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
        /// Loads every row that spSelectAllPortalPaySAP returns. Returns false when the table is
        /// still empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelectAllPortalPaySAP";
                command.CommandText = text;
                command.Connection = connection2;
                connection2.Open();
                rdtPortalPaySAP.Load(command.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    flag = false;
                }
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
        /// Deletes the row with key vintPK. Returns false when no row was affected, for example
        /// when the key does not exist.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spDelete1PortalPaySAP";
                command.CommandText = text;
                command.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                command.Connection = connection2;
                connection2.Open();
                // ExecuteNonQuery gives the affected row count. If the procedure suppresses row
                // counts it gives -1, and the check below then reports success.
                num = command.ExecuteNonQuery();
                if (num == 0)
                {
                    flag = false;
                }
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
        /// Deletes every row. On a table that is already empty nothing is affected, so the method
        /// returns false even though no error occurred.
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
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spDeleteAllPortalPaySAP";
                command.CommandText = text;
                command.Connection = connection2;
                connection2.Open();
                num = command.ExecuteNonQuery();
                if (num == 0)
                {
                    flag = false;
                }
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
        /// rintPKRowJustInserted. If the call throws, that argument keeps the value it had.
        /// </summary>
        public bool InsertRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref int rintPKRowJustInserted)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            clsDALPortalPaySAPParameter parameter = new clsDALPortalPaySAPParameter();
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spInsertPortalPaySAP";
                command.CommandText = text;
                // The operation value tells the shared parameter builder which procedure the
                // parameters are for. The update methods pass Update with the same row type.
                parameter.SetParameter(ref command, vdrPortalPaySAP, clsEnum.enmSQLOperation.Insert);
                command.Connection = connection2;
                connection2.Open();
                // The procedure must return the new key as an int in the first column of its first
                // row. Unboxing needs the exact type. A result with no rows gives null and throws
                // NullReferenceException. DBNull or a numeric or decimal value throws
                // InvalidCastException.
                rintPKRowJustInserted = (int)command.ExecuteScalar();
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
        /// Runs the same insert inside the caller's transaction. rcnn must already be open, and
        /// rtrn must have been begun on it. This method never opens, closes, commits or rolls back,
        /// so the caller decides whether the insert is kept.
        /// </summary>
        public bool InsertRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool flag = true;
            string text = "";
            clsDALPortalPaySAPParameter parameter = new clsDALPortalPaySAPParameter();
            try
            {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spInsertPortalPaySAP";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalPaySAP, clsEnum.enmSQLOperation.Insert);
                command.Connection = rcnn;
                // SqlClient rejects a command on a connection with a pending transaction unless
                // the command carries that same transaction.
                command.Transaction = rtrn;
                // Same result rule as the insert above: the first column of the first row must be
                // an int.
                rintPKRowJustInserted = (int)command.ExecuteScalar();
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
        /// Updates the row described by vdrPortalPaySAP. Returns false when the procedure affected
        /// no row.
        /// </summary>
        public bool UpdateRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            clsDALPortalPaySAPParameter parameter = new clsDALPortalPaySAPParameter();
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spUpdatePortalPaySAP";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalPaySAP, clsEnum.enmSQLOperation.Update);
                command.Connection = connection2;
                connection2.Open();
                num = command.ExecuteNonQuery();
                if (num == 0)
                {
                    flag = false;
                }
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
        /// Runs the update inside the caller's transaction, under the same rcnn and rtrn rules as
        /// the transactional InsertRow. A false return rolls nothing back; the caller must act on
        /// it.
        /// </summary>
        public bool UpdateRow(dstPortalPaySAP.tblPortalPaySAPRow vdrPortalPaySAP, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool flag = true;
            string text = "";
            int num = 0;
            clsDALPortalPaySAPParameter parameter = new clsDALPortalPaySAPParameter();
            try
            {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spUpdatePortalPaySAP";
                command.CommandText = text;
                parameter.SetParameter(ref command, vdrPortalPaySAP, clsEnum.enmSQLOperation.Update);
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

        public bool SelectByFKPay(int vintFK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelectByFKForPortalPaySAPByPay";
                command.CommandText = text;
                command.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                command.Connection = connection2;
                connection2.Open();
                rdtPortalPaySAP.Load(command.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    flag = false;
                }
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

        public bool SelectByWFKPay(int vintWFK, ref dstPortalPaySAP.tblPortalPaySAPDataTable rdtPortalPaySAP)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spSelectByWFKForPortalPaySAPByPortalPay";
                command.CommandText = text;
                command.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                command.Connection = connection2;
                connection2.Open();
                rdtPortalPaySAP.Load(command.ExecuteReader());
                if (rdtPortalPaySAP.Rows.Count == 0)
                {
                    flag = false;
                }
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
        /// Deletes every row whose foreign key equals vintFK. Returns false when no row matched,
        /// which is not an error.
        /// </summary>
        public bool DeleteByFKPay(int vintFK)
        {
            bool flag = true;
            string text = "";
            string connectionString = "";
            int num = 0;
            try
            {
                clsConnection connection = new clsConnection();
                flag = connection.GetConnectionString(ref connectionString);
                using (SqlConnection connection2 = new SqlConnection(connectionString))
                {
                SqlCommand command = new SqlCommand
                {
                    CommandType = CommandType.StoredProcedure
                };
                text = "spDeleteByFKForPortalPaySAPByPay";
                command.CommandText = text;
                command.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                command.Connection = connection2;
                connection2.Open();
                num = command.ExecuteNonQuery();
                if (num == 0)
                {
                    flag = false;
                }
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
    }
}
