using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionSyncTransaction table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionSyncTransaction
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one PensionSyncTransaction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelect1PensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        // Select one PensionSyncTransaction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.PensionSyncTransaction> rlsPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelect1PensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsPensionSyncTransaction);

                if (rlsPensionSyncTransaction.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        // Select all PensionSyncTransaction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectAllPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        // Select all PensionSyncTransaction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.PensionSyncTransaction> rlsPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectAllPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsPensionSyncTransaction);

                if (rlsPensionSyncTransaction.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        // Delete one PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDelete1PensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteRow()
        //------------------------------------------------------------------------
        // <summary>
        // Delete all PensionSyncTransaction records
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRows()
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteAllPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteRows()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vdrPensionSyncTransaction, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vobjPensionSyncTransaction, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vdrPensionSyncTransaction, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.PensionSyncTransaction vobjPensionSyncTransaction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vobjPensionSyncTransaction, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vdrPensionSyncTransaction, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.PensionSyncTransaction vobjPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vobjPensionSyncTransaction, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionRow vdrPensionSyncTransaction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vdrPensionSyncTransaction, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PensionSyncTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.PensionSyncTransaction vobjPensionSyncTransaction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPensionSyncTransactionParameter objclsDALPensionSyncTransactionParameter = new clsDALPensionSyncTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePensionSyncTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionSyncTransactionParameter.SetParameter(ref cmd, vobjPensionSyncTransaction, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionSyncTransactionByLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByFKForPensionSyncTransactionByLUPayFrequency";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionSyncTransactionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByFKPensionSyncTransactionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForPensionSyncTransactionByStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByEnumForPensionSyncTransactionByStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByEnumStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForPensionSyncTransactionByDestination
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumDestination(int vintValue, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByEnumForPensionSyncTransactionByDestination";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByEnumDestination()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForPensionSyncTransactionByFilesubmissionType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumFilesubmissionType(int vintValue, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByEnumForPensionSyncTransactionByFilesubmissionType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByEnumFilesubmissionType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForPensionSyncTransactionByMessageType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumMessageType(int vintValue, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByEnumForPensionSyncTransactionByMessageType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByEnumMessageType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForPensionSyncTransactionByLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKLUPayFrequency(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForPensionSyncTransactionByLUPayFrequency";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKPensionSyncTransactionPreviousYear(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteByFKPensionSyncTransactionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPensionSyncTransactionByPKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowByPKCompany(int vintPK, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectPensionSyncTransactionByPKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRowByPKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPendingPensionSyncTransactionByCompanyPayPeriod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPendingPensionSyncTransactionByCompanyPayPeriod(int vintPKCompany, int vintPayWM, int vintFKLUPayFrequency, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectPendingPensionSyncTransactionByCompanyPayPeriod";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vintPayWM;
                cmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vintFKLUPayFrequency;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectPendingPensionSyncTransactionByCompanyPayPeriod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPendingPensionSyncTransactionByCompanyStatusAndDestination
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPendingPensionSyncTransactionByCompanyStatusAndDestination(int vintPKCompany, int vintStatus, int vintDestination, ref IXVENOR.Datasets.Standard.dstPensionSyncTransaction.tblPensionSyncTransactionDataTable rdtPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectPendingPensionSyncTransactionByCompanyStatusAndDestination";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngStatus", SqlDbType.Int).Value = vintStatus;
                cmd.Parameters.Add("@lngDestination", SqlDbType.Int).Value = vintDestination;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionSyncTransaction.Load(cmd.ExecuteReader());

                if (rdtPensionSyncTransaction.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectPendingPensionSyncTransactionByCompanyStatusAndDestination()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPensionSyncTransactionByStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPendingPensionSyncTransactionByStatus(int vintValue, ref IXVENOR.Datasets.Extended.dstxPensionSyncPayPeriodTransaction.spxSelectPensionSyncTransactionByStatusDataTable rdtSelectPensionSyncTransactionByStatus)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectPensionSyncTransactionByStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectPensionSyncTransactionByStatus.Load(cmd.ExecuteReader());

                if (rdtSelectPensionSyncTransactionByStatus.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectPendingPensionSyncTransactionByStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdatePensionSyncTransactionPensionSyncMembershipSubmissionSuccessStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdatePensionSyncMembershipSubmissionSuccessStatus(int vintPKPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxUpdatePensionSyncTransactionPensionSyncMembershipSubmissionSuccessStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKPensionSyncTransaction", SqlDbType.Int).Value = vintPKPensionSyncTransaction;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdatePensionSyncMembershipSubmissionSuccessStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdatePensionSyncTransactionPensionSyncContributionSubmissionSuccessStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdatePensionSyncContributionSubmissionSuccessStatus(int vintPKPensionSyncTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxUpdatePensionSyncTransactionPensionSyncContributionSubmissionSuccessStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKPensionSyncTransaction", SqlDbType.Int).Value = vintPKPensionSyncTransaction;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdatePensionSyncContributionSubmissionSuccessStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into PensionSyncTransaction objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.PensionSyncTransaction> rlsPensionSyncTransaction)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrPensionSyncTransaction = rcmd.ExecuteReader();
                while (dtrPensionSyncTransaction.Read())
                {
                    IXVENOR.Lists.Table.PensionSyncTransaction myPensionSyncTransaction = new IXVENOR.Lists.Table.PensionSyncTransaction();
                    myPensionSyncTransaction.lngPKPensionSyncTransaction = (int)dtrPensionSyncTransaction["lngPKPensionSyncTransaction"];
                    myPensionSyncTransaction.strRequestURI = dtrPensionSyncTransaction["strRequestURI"].ToString();
                    myPensionSyncTransaction.strResultsURI = dtrPensionSyncTransaction["strResultsURI"].ToString();
                    myPensionSyncTransaction.lngenmStatus = (int)dtrPensionSyncTransaction["lngenmStatus"];
                    myPensionSyncTransaction.lngHttpStatusCode = (int)dtrPensionSyncTransaction["lngHttpStatusCode"];
                    myPensionSyncTransaction.strJobId = dtrPensionSyncTransaction["strJobId"].ToString();
                    myPensionSyncTransaction.strDocumentId = dtrPensionSyncTransaction["strDocumentId"].ToString();
                    myPensionSyncTransaction.strErrorCode = dtrPensionSyncTransaction["strErrorCode"].ToString();
                    myPensionSyncTransaction.strErrorMessage = dtrPensionSyncTransaction["strErrorMessage"].ToString();
                    myPensionSyncTransaction.lngenmDestination = (int)dtrPensionSyncTransaction["lngenmDestination"];
                    myPensionSyncTransaction.lngenmFilesubmissionType = (int)dtrPensionSyncTransaction["lngenmFilesubmissionType"];
                    myPensionSyncTransaction.lngTaxPeriod = (int)dtrPensionSyncTransaction["lngTaxPeriod"];
                    myPensionSyncTransaction.strPensionSyncStatus = dtrPensionSyncTransaction["strPensionSyncStatus"].ToString();
                    myPensionSyncTransaction.lngPercentageComplete = (int)dtrPensionSyncTransaction["lngPercentageComplete"];
                    myPensionSyncTransaction.strPensionSyncStage = dtrPensionSyncTransaction["strPensionSyncStage"].ToString();
                    myPensionSyncTransaction.dtmDateCreated = (DateTime)dtrPensionSyncTransaction["dtmDateCreated"];
                    myPensionSyncTransaction.dtmDateModified = (DateTime)dtrPensionSyncTransaction["dtmDateModified"];
                    myPensionSyncTransaction.lngFKLUPayFrequency = (int)dtrPensionSyncTransaction["lngFKLUPayFrequency"];
                    myPensionSyncTransaction.lngenmMessageType = (int)dtrPensionSyncTransaction["lngenmMessageType"];
                    myPensionSyncTransaction.strXMLPath = dtrPensionSyncTransaction["strXMLPath"].ToString();
                    myPensionSyncTransaction.lngFKPensionSyncTransactionPreviousYear = (int)dtrPensionSyncTransaction["lngFKPensionSyncTransactionPreviousYear"];

                    rlsPensionSyncTransaction.Add(myPensionSyncTransaction);
                }
                dtrPensionSyncTransaction.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //End PopulateList
    }
}
