using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the TempPayslipAdditions table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTempPayslipAdditions
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one TempPayslipAdditions record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsDataTable rdtTempPayslipAdditions)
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
                strSQLStatement = "spSelect1TempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempPayslipAdditions.Load(cmd.ExecuteReader());

                if (rdtTempPayslipAdditions.Rows.Count == 0)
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
        // Select one TempPayslipAdditions record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.TempPayslipAdditions> rlsTempPayslipAdditions)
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
                strSQLStatement = "spSelect1TempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsTempPayslipAdditions);

                if (rlsTempPayslipAdditions.Count == 0)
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
        // Select all TempPayslipAdditions records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsDataTable rdtTempPayslipAdditions)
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
                strSQLStatement = "spSelectAllTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempPayslipAdditions.Load(cmd.ExecuteReader());

                if (rdtTempPayslipAdditions.Rows.Count == 0)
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
        // Select all TempPayslipAdditions records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.TempPayslipAdditions> rlsTempPayslipAdditions)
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
                strSQLStatement = "spSelectAllTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsTempPayslipAdditions);

                if (rlsTempPayslipAdditions.Count == 0)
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
        // Delete one TempPayslipAdditions record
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
                strSQLStatement = "spDelete1TempPayslipAdditions";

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
        // Delete all TempPayslipAdditions records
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
                strSQLStatement = "spDeleteAllTempPayslipAdditions";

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
        // Insert a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vdrTempPayslipAdditions, clsEnum.enmSQLOperation.Insert);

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
        // Insert a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.TempPayslipAdditions vobjTempPayslipAdditions, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vobjTempPayslipAdditions, clsEnum.enmSQLOperation.Insert);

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
        // Insert a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vdrTempPayslipAdditions, clsEnum.enmSQLOperation.Insert);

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
        // Insert a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.TempPayslipAdditions vobjTempPayslipAdditions, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vobjTempPayslipAdditions, clsEnum.enmSQLOperation.Insert);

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
        // Update a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vdrTempPayslipAdditions, clsEnum.enmSQLOperation.Update);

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
        // Update a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.TempPayslipAdditions vobjTempPayslipAdditions)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vobjTempPayslipAdditions, clsEnum.enmSQLOperation.Update);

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
        // Update a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vdrTempPayslipAdditions, clsEnum.enmSQLOperation.Update);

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
        // Update a TempPayslipAdditions record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.TempPayslipAdditions vobjTempPayslipAdditions, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempPayslipAdditionsParameter objclsDALTempPayslipAdditionsParameter = new clsDALTempPayslipAdditionsParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempPayslipAdditions";

                cmd.CommandText = strSQLStatement;
                objclsDALTempPayslipAdditionsParameter.SetParameter(ref cmd, vobjTempPayslipAdditions, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForTempPayslipAdditionsByUser
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKUser(int vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsDataTable rdtTempPayslipAdditions)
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
                strSQLStatement = "spSelectByFKForTempPayslipAdditionsByUser";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempPayslipAdditions.Load(cmd.ExecuteReader());

                if (rdtTempPayslipAdditions.Rows.Count == 0)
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
        } //SelectByFKUser()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForTempPayslipAdditionsByPay
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPay(int vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsDataTable rdtTempPayslipAdditions)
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
                strSQLStatement = "spSelectByFKForTempPayslipAdditionsByPay";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempPayslipAdditions.Load(cmd.ExecuteReader());

                if (rdtTempPayslipAdditions.Rows.Count == 0)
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
        } //SelectByFKPay()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForTempPayslipAdditionsByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipAdditions.tblTempPayslipAdditionsDataTable rdtTempPayslipAdditions)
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
                strSQLStatement = "spSelectByFKForTempPayslipAdditionsByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempPayslipAdditions.Load(cmd.ExecuteReader());

                if (rdtTempPayslipAdditions.Rows.Count == 0)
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
        } //SelectByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForTempPayslipAdditionsByUser
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKUser(int vintFK)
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
                strSQLStatement = "spDeleteByFKForTempPayslipAdditionsByUser";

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
        } //DeleteByFKUser()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForTempPayslipAdditionsByPay
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKPay(int vintFK)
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
                strSQLStatement = "spDeleteByFKForTempPayslipAdditionsByPay";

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
        } //DeleteByFKPay()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForTempPayslipAdditionsByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKEmployee(int vintFK)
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
                strSQLStatement = "spDeleteByFKForTempPayslipAdditionsByEmployee";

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
        } //DeleteByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into TempPayslipAdditions objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.TempPayslipAdditions> rlsTempPayslipAdditions)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrTempPayslipAdditions = rcmd.ExecuteReader();
                while (dtrTempPayslipAdditions.Read())
                {
                    IXVENOR.Lists.Table.TempPayslipAdditions myTempPayslipAdditions = new IXVENOR.Lists.Table.TempPayslipAdditions();
                    myTempPayslipAdditions.lngPKTempPayslipAdditions = (int)dtrTempPayslipAdditions["lngPKTempPayslipAdditions"];
                    myTempPayslipAdditions.lngFKUser = (int)dtrTempPayslipAdditions["lngFKUser"];
                    myTempPayslipAdditions.lngFKPay = (int)dtrTempPayslipAdditions["lngFKPay"];
                    myTempPayslipAdditions.lngPayWM = (int)dtrTempPayslipAdditions["lngPayWM"];
                    myTempPayslipAdditions.lngFKEmployee = (int)dtrTempPayslipAdditions["lngFKEmployee"];
                    myTempPayslipAdditions.dblRemainingAdditions = (double)dtrTempPayslipAdditions["dblRemainingAdditions"];
                    myTempPayslipAdditions.strDescription1 = dtrTempPayslipAdditions["strDescription1"].ToString();
                    myTempPayslipAdditions.dblNoHours1 = (double)dtrTempPayslipAdditions["dblNoHours1"];
                    myTempPayslipAdditions.dblRate1 = (double)dtrTempPayslipAdditions["dblRate1"];
                    myTempPayslipAdditions.dblAmount1 = (double)dtrTempPayslipAdditions["dblAmount1"];
                    myTempPayslipAdditions.strDescription2 = dtrTempPayslipAdditions["strDescription2"].ToString();
                    myTempPayslipAdditions.dblNoHours2 = (double)dtrTempPayslipAdditions["dblNoHours2"];
                    myTempPayslipAdditions.dblRate2 = (double)dtrTempPayslipAdditions["dblRate2"];
                    myTempPayslipAdditions.dblAmount2 = (double)dtrTempPayslipAdditions["dblAmount2"];
                    myTempPayslipAdditions.strDescription3 = dtrTempPayslipAdditions["strDescription3"].ToString();
                    myTempPayslipAdditions.dblNoHours3 = (double)dtrTempPayslipAdditions["dblNoHours3"];
                    myTempPayslipAdditions.dblRate3 = (double)dtrTempPayslipAdditions["dblRate3"];
                    myTempPayslipAdditions.dblAmount3 = (double)dtrTempPayslipAdditions["dblAmount3"];
                    myTempPayslipAdditions.strDescription4 = dtrTempPayslipAdditions["strDescription4"].ToString();
                    myTempPayslipAdditions.dblNoHours4 = (double)dtrTempPayslipAdditions["dblNoHours4"];
                    myTempPayslipAdditions.dblRate4 = (double)dtrTempPayslipAdditions["dblRate4"];
                    myTempPayslipAdditions.dblAmount4 = (double)dtrTempPayslipAdditions["dblAmount4"];
                    myTempPayslipAdditions.strDescription5 = dtrTempPayslipAdditions["strDescription5"].ToString();
                    myTempPayslipAdditions.dblNoHours5 = (double)dtrTempPayslipAdditions["dblNoHours5"];
                    myTempPayslipAdditions.dblRate5 = (double)dtrTempPayslipAdditions["dblRate5"];
                    myTempPayslipAdditions.dblAmount5 = (double)dtrTempPayslipAdditions["dblAmount5"];
                    myTempPayslipAdditions.strDescription6 = dtrTempPayslipAdditions["strDescription6"].ToString();
                    myTempPayslipAdditions.dblNoHours6 = (double)dtrTempPayslipAdditions["dblNoHours6"];
                    myTempPayslipAdditions.dblRate6 = (double)dtrTempPayslipAdditions["dblRate6"];
                    myTempPayslipAdditions.dblAmount6 = (double)dtrTempPayslipAdditions["dblAmount6"];
                    myTempPayslipAdditions.strDescription7 = dtrTempPayslipAdditions["strDescription7"].ToString();
                    myTempPayslipAdditions.dblNoHours7 = (double)dtrTempPayslipAdditions["dblNoHours7"];
                    myTempPayslipAdditions.dblRate7 = (double)dtrTempPayslipAdditions["dblRate7"];
                    myTempPayslipAdditions.dblAmount7 = (double)dtrTempPayslipAdditions["dblAmount7"];
                    myTempPayslipAdditions.strDescription8 = dtrTempPayslipAdditions["strDescription8"].ToString();
                    myTempPayslipAdditions.dblNoHours8 = (double)dtrTempPayslipAdditions["dblNoHours8"];
                    myTempPayslipAdditions.dblRate8 = (double)dtrTempPayslipAdditions["dblRate8"];
                    myTempPayslipAdditions.dblAmount8 = (double)dtrTempPayslipAdditions["dblAmount8"];
                    myTempPayslipAdditions.strDescription9 = dtrTempPayslipAdditions["strDescription9"].ToString();
                    myTempPayslipAdditions.dblNoHours9 = (double)dtrTempPayslipAdditions["dblNoHours9"];
                    myTempPayslipAdditions.dblRate9 = (double)dtrTempPayslipAdditions["dblRate9"];
                    myTempPayslipAdditions.dblAmount9 = (double)dtrTempPayslipAdditions["dblAmount9"];
                    myTempPayslipAdditions.strDescription10 = dtrTempPayslipAdditions["strDescription10"].ToString();
                    myTempPayslipAdditions.dblNoHours10 = (double)dtrTempPayslipAdditions["dblNoHours10"];
                    myTempPayslipAdditions.dblRate10 = (double)dtrTempPayslipAdditions["dblRate10"];
                    myTempPayslipAdditions.dblAmount10 = (double)dtrTempPayslipAdditions["dblAmount10"];
                    myTempPayslipAdditions.strDescription11 = dtrTempPayslipAdditions["strDescription11"].ToString();
                    myTempPayslipAdditions.dblNoHours11 = (double)dtrTempPayslipAdditions["dblNoHours11"];
                    myTempPayslipAdditions.dblRate11 = (double)dtrTempPayslipAdditions["dblRate11"];
                    myTempPayslipAdditions.dblAmount11 = (double)dtrTempPayslipAdditions["dblAmount11"];
                    myTempPayslipAdditions.strDescription12 = dtrTempPayslipAdditions["strDescription12"].ToString();
                    myTempPayslipAdditions.dblNoHours12 = (double)dtrTempPayslipAdditions["dblNoHours12"];
                    myTempPayslipAdditions.dblRate12 = (double)dtrTempPayslipAdditions["dblRate12"];
                    myTempPayslipAdditions.dblAmount12 = (double)dtrTempPayslipAdditions["dblAmount12"];
                    myTempPayslipAdditions.strDescription13 = dtrTempPayslipAdditions["strDescription13"].ToString();
                    myTempPayslipAdditions.dblNoHours13 = (double)dtrTempPayslipAdditions["dblNoHours13"];
                    myTempPayslipAdditions.dblRate13 = (double)dtrTempPayslipAdditions["dblRate13"];
                    myTempPayslipAdditions.dblAmount13 = (double)dtrTempPayslipAdditions["dblAmount13"];
                    myTempPayslipAdditions.strDescription14 = dtrTempPayslipAdditions["strDescription14"].ToString();
                    myTempPayslipAdditions.dblNoHours14 = (double)dtrTempPayslipAdditions["dblNoHours14"];
                    myTempPayslipAdditions.dblRate14 = (double)dtrTempPayslipAdditions["dblRate14"];
                    myTempPayslipAdditions.dblAmount14 = (double)dtrTempPayslipAdditions["dblAmount14"];
                    myTempPayslipAdditions.strDescription15 = dtrTempPayslipAdditions["strDescription15"].ToString();
                    myTempPayslipAdditions.dblNoHours15 = (double)dtrTempPayslipAdditions["dblNoHours15"];
                    myTempPayslipAdditions.dblRate15 = (double)dtrTempPayslipAdditions["dblRate15"];
                    myTempPayslipAdditions.dblAmount15 = (double)dtrTempPayslipAdditions["dblAmount15"];
                    myTempPayslipAdditions.dblExpenses = (double)dtrTempPayslipAdditions["dblExpenses"];
                    myTempPayslipAdditions.dblNonTaxableAdditions = (double)dtrTempPayslipAdditions["dblNonTaxableAdditions"];
                    myTempPayslipAdditions.strNonTaxableAdditionName = dtrTempPayslipAdditions["strNonTaxableAdditionName"].ToString();

                    rlsTempPayslipAdditions.Add(myTempPayslipAdditions);
                }
                dtrTempPayslipAdditions.Close();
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
