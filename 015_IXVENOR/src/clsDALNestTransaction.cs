using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the NestTransaction table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALNestTransaction
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one NestTransaction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelect1NestTransaction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        // Select one NestTransaction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.NestTransaction> rlsNestTransaction)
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
                strSQLStatement = "spSelect1NestTransaction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsNestTransaction);

                if (rlsNestTransaction.Count == 0)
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
        // Select all NestTransaction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelectAllNestTransaction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        // Select all NestTransaction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.NestTransaction> rlsNestTransaction)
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
                strSQLStatement = "spSelectAllNestTransaction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsNestTransaction);

                if (rlsNestTransaction.Count == 0)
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
        // Delete one NestTransaction record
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
                strSQLStatement = "spDelete1NestTransaction";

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
        // Delete all NestTransaction records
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
                strSQLStatement = "spDeleteAllNestTransaction";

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
        // Insert a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionRow vdrNestTransaction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vdrNestTransaction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.NestTransaction vobjNestTransaction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vobjNestTransaction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionRow vdrNestTransaction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vdrNestTransaction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.NestTransaction vobjNestTransaction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vobjNestTransaction, clsEnum.enmSQLOperation.Insert);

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
        // Update a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionRow vdrNestTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vdrNestTransaction, clsEnum.enmSQLOperation.Update);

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
        // Update a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.NestTransaction vobjNestTransaction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vobjNestTransaction, clsEnum.enmSQLOperation.Update);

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
        // Update a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionRow vdrNestTransaction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vdrNestTransaction, clsEnum.enmSQLOperation.Update);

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
        // Update a NestTransaction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.NestTransaction vobjNestTransaction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALNestTransactionParameter objclsDALNestTransactionParameter = new clsDALNestTransactionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateNestTransaction";

                cmd.CommandText = strSQLStatement;
                objclsDALNestTransactionParameter.SetParameter(ref cmd, vobjNestTransaction, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForNestTransactionByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelectByFKForNestTransactionByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForNestTransactionByNestTransactionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKNestTransactionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelectByFKForNestTransactionByNestTransactionPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectByFKNestTransactionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForNestTransactionByWebApiMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumWebApiMethod(int vintValue, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelectByEnumForNestTransactionByWebApiMethod";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectByEnumWebApiMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForNestTransactionByStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spSelectByEnumForNestTransactionByStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        // Runs spDeleteByFKForNestTransactionByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKCompany(int vintFK)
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
                strSQLStatement = "spDeleteByFKForNestTransactionByCompany";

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
        } //DeleteByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForNestTransactionByNestTransactionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKNestTransactionPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForNestTransactionByNestTransactionPreviousYear";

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
        } //DeleteByFKNestTransactionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectNESTTransactionByStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsNESTTransactionByStatus(ref IXVENOR.Datasets.Extended.dstxNESTTransactionByStatus.spxSelectNESTTransactionByStatusDataTable rdtSelectNESTTransactionByStatus, int vintValue)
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
                strSQLStatement = "spxSelectNESTTransactionByStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectNESTTransactionByStatus.Load(cmd.ExecuteReader());

                if (rdtSelectNESTTransactionByStatus.Rows.Count == 0)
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
        } //SelectRowsNESTTransactionByStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectNESTTransactionByStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsNESTTransactionByStatus(ref IXVENOR.Datasets.Extended.dstxNESTTransactionByStatus.spxSelectNESTTransactionByStatusDataTable rdtSelectNESTTransactionByStatus, int vintFKCompany, int vintValue)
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
                strSQLStatement = "spxSelectNESTTransactionByStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectNESTTransactionByStatus.Load(cmd.ExecuteReader());

                if (rdtSelectNESTTransactionByStatus.Rows.Count == 0)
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
        } //SelectRowsNESTTransactionByStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectNestTransactionByAcknowledgementID
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByAcknowledgementID(int vintAcknowledgementID, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spxSelectNestTransactionByAcknowledgementID";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngAcknowledgementID", SqlDbType.Int).Value = vintAcknowledgementID;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectByAcknowledgementID()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectNestTransactionByTaxPeriod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByTaxPeriod(int vintPKCompany, int vintTaxPeriod, int vintFKLUPayFrequency, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spxSelectNestTransactionByTaxPeriod";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = vintTaxPeriod;
                cmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vintFKLUPayFrequency;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectByTaxPeriod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectNestTransactionBySuccessfulTaxPeriodCompanyScheduleAndWebApiMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBySuccessfulTaxPeriodCompanyScheduleAndWebApiMethod(int vintPKCompany, int vintTaxPeriod, string vstrScheduleRefNumber, GalneRen.Pensions.Enums.NESTSubmissionType venmenmValue, ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction)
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
                strSQLStatement = "spxSelectNestTransactionBySuccessfulTaxPeriodCompanyScheduleAndWebApiMethod";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = vintTaxPeriod;
                cmd.Parameters.Add("@strScheduleRefNumber", SqlDbType.VarChar).Value = vstrScheduleRefNumber;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectBySuccessfulTaxPeriodCompanyScheduleAndWebApiMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsNESTTransactionByCompanyAndSubmissionTypeAndStatus(ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction, int vintPKCompany, GalneRen.Pensions.Enums.NESTSubmissionType venmenmValue, GalneRen.Pensions.Enums.NESTSubmissionStatus venmSubmissionStatus)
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
                strSQLStatement = "spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;
                cmd.Parameters.Add("@lngSubmissionStatus", SqlDbType.Int).Value = (int)venmSubmissionStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectRowsNESTTransactionByCompanyAndSubmissionTypeAndStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatusAndDateCreated
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsNESTTransactionByCompanyAndSubmissionTypeAndStatusAndDateCreated(ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction, int vintPKCompany, GalneRen.Pensions.Enums.NESTSubmissionType venmenmValue, GalneRen.Pensions.Enums.NESTSubmissionStatus venmSubmissionStatus, System.DateTime vdtmDateCreated)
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
                strSQLStatement = "spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatusAndDateCreated";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;
                cmd.Parameters.Add("@lngSubmissionStatus", SqlDbType.Int).Value = (int)venmSubmissionStatus;
                cmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vdtmDateCreated;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectRowsNESTTransactionByCompanyAndSubmissionTypeAndStatusAndDateCreated()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectRowsNestTransactionByStatusAndType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsNestTransactionByStatusAndType(ref IXVENOR.Datasets.Standard.dstNestTransaction.tblNestTransactionDataTable rdtNestTransaction, GalneRen.Pensions.Enums.NESTSubmissionType venmenmValue, GalneRen.Pensions.Enums.NESTSubmissionStatus venmSubmissionStatus)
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
                strSQLStatement = "spxSelectRowsNestTransactionByStatusAndType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;
                cmd.Parameters.Add("@lngSubmissionStatus", SqlDbType.Int).Value = (int)venmSubmissionStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtNestTransaction.Load(cmd.ExecuteReader());

                if (rdtNestTransaction.Rows.Count == 0)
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
        } //SelectRowsNestTransactionByStatusAndType()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into NestTransaction objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.NestTransaction> rlsNestTransaction)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrNestTransaction = rcmd.ExecuteReader();
                while (dtrNestTransaction.Read())
                {
                    IXVENOR.Lists.Table.NestTransaction myNestTransaction = new IXVENOR.Lists.Table.NestTransaction();
                    myNestTransaction.lngPKNestTransaction = (int)dtrNestTransaction["lngPKNestTransaction"];
                    myNestTransaction.lngFKCompany = (int)dtrNestTransaction["lngFKCompany"];
                    myNestTransaction.lngenmWebApiMethod = (int)dtrNestTransaction["lngenmWebApiMethod"];
                    myNestTransaction.lngenmStatus = (int)dtrNestTransaction["lngenmStatus"];
                    myNestTransaction.lngHttpStatusCode = (int)dtrNestTransaction["lngHttpStatusCode"];
                    myNestTransaction.lngAcknowledgementId = (int)dtrNestTransaction["lngAcknowledgementId"];
                    myNestTransaction.dtmExpectedCompletionTime = (DateTime)dtrNestTransaction["dtmExpectedCompletionTime"];
                    myNestTransaction.strNestStatus = dtrNestTransaction["strNestStatus"].ToString();
                    myNestTransaction.strResultsUri = dtrNestTransaction["strResultsUri"].ToString();
                    myNestTransaction.strErrorCode = dtrNestTransaction["strErrorCode"].ToString();
                    myNestTransaction.strErrorMessage = dtrNestTransaction["strErrorMessage"].ToString();
                    myNestTransaction.lngTaxPeriod = (int)dtrNestTransaction["lngTaxPeriod"];
                    myNestTransaction.dblTotalAmountPayable = (double)dtrNestTransaction["dblTotalAmountPayable"];
                    myNestTransaction.strScheduleRefNumber = dtrNestTransaction["strScheduleRefNumber"].ToString();
                    myNestTransaction.lngApproveForPaymentAckID = (int)dtrNestTransaction["lngApproveForPaymentAckID"];
                    myNestTransaction.dtmDateCreated = (DateTime)dtrNestTransaction["dtmDateCreated"];
                    myNestTransaction.strSubmissionFileName = dtrNestTransaction["strSubmissionFileName"].ToString();
                    myNestTransaction.lngFKNestTransactionPreviousYear = (int)dtrNestTransaction["lngFKNestTransactionPreviousYear"];

                    rlsNestTransaction.Add(myNestTransaction);
                }
                dtrNestTransaction.Close();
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
