using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeePensionFund table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeePensionFund
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one EmployeePensionFund record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelect1EmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        // Select one EmployeePensionFund record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.EmployeePensionFund> rlsEmployeePensionFund)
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
                strSQLStatement = "spSelect1EmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEmployeePensionFund);

                if (rlsEmployeePensionFund.Count == 0)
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
        // Select all EmployeePensionFund records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectAllEmployeePensionFund";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        // Select all EmployeePensionFund records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.EmployeePensionFund> rlsEmployeePensionFund)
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
                strSQLStatement = "spSelectAllEmployeePensionFund";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEmployeePensionFund);

                if (rlsEmployeePensionFund.Count == 0)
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
        // Delete one EmployeePensionFund record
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
                strSQLStatement = "spDelete1EmployeePensionFund";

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
        // Delete all EmployeePensionFund records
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
                strSQLStatement = "spDeleteAllEmployeePensionFund";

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
        // Insert a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vdrEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EmployeePensionFund vobjEmployeePensionFund, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vobjEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vdrEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EmployeePensionFund vobjEmployeePensionFund, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vobjEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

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
        // Update a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vdrEmployeePensionFund, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EmployeePensionFund vobjEmployeePensionFund)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vobjEmployeePensionFund, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundRow vdrEmployeePensionFund, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vdrEmployeePensionFund, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeePensionFund record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EmployeePensionFund vobjEmployeePensionFund, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeePensionFundParameter objclsDALEmployeePensionFundParameter = new clsDALEmployeePensionFundParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeePensionFundParameter.SetParameter(ref cmd, vobjEmployeePensionFund, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForEmployeePensionFundByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        // Runs spSelectByFKForEmployeePensionFundByPensionFund
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionFund(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByPensionFund";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByFKPensionFund()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeePensionFundByLUPensionSchemeType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUPensionSchemeType(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByLUPensionSchemeType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByFKLUPensionSchemeType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeePensionFundByAEGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAEGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByAEGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByFKAEGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeePensionFundByPaymentSource
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPaymentSource(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByPaymentSource";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByFKPaymentSource()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeePensionFundByEmployeePensionFundPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployeePensionFundPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByFKForEmployeePensionFundByEmployeePensionFundPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByFKEmployeePensionFundPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEmployeePensionFundByPostponementState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPostponementState(int vintValue, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByEnumForEmployeePensionFundByPostponementState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByEnumPostponementState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEmployeePensionFundByPortalRowStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalRowStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByEnumForEmployeePensionFundByPortalRowStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByEnumPortalRowStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEmployeePensionFundByAERateUpliftState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumAERateUpliftState(int vintValue, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spSelectByEnumForEmployeePensionFundByAERateUpliftState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByEnumAERateUpliftState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByWPKEmployeePensionFund
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKEmployeePensionFund(int vintWPK, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spxSelectByWPKEmployeePensionFund";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectByWPKEmployeePensionFund()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeePensionFundByEmployee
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByEmployee";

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
        // Runs spDeleteByFKForEmployeePensionFundByPensionFund
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKPensionFund(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByPensionFund";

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
        } //DeleteByFKPensionFund()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeePensionFundByLUPensionSchemeType
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKLUPensionSchemeType(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByLUPensionSchemeType";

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
        } //DeleteByFKLUPensionSchemeType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeePensionFundByAEGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAEGroup(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByAEGroup";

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
        } //DeleteByFKAEGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeePensionFundByPaymentSource
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKPaymentSource(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByPaymentSource";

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
        } //DeleteByFKPaymentSource()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeePensionFundByEmployeePensionFundPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKEmployeePensionFundPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeePensionFundByEmployeePensionFundPreviousYear";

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
        } //DeleteByFKEmployeePensionFundPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeePensionFundEmployeeAEPensionByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeAEPensionByFKEmployee(int vintFK, ref IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable rdtEmployeeAutoEnrolmentPensionByEmployee)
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
                strSQLStatement = "spxSelectEmployeePensionFundEmployeeAEPensionByFKEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAutoEnrolmentPensionByEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployeeAutoEnrolmentPensionByEmployee.Rows.Count == 0)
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
        } //SelectEmployeeAEPensionByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeePensionFundByCompanyAndPensionFundAndPaymentSource
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeePensionFundByCompanyAndPensionFundAndPaymentSource(int vintFKPensionFund, int vintFKCompany, string vstrPaymentSourceName, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spxSelectEmployeePensionFundByCompanyAndPensionFundAndPaymentSource";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = vintFKPensionFund;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@strPaymentSourceName", SqlDbType.VarChar).Value = vstrPaymentSourceName;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectEmployeePensionFundByCompanyAndPensionFundAndPaymentSource()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateEmployeePensionFundEmployeePensionContribution
        // </summary>
        //------------------------------------------------------------------------
        public static int UpdateEmployeePensionContribution(double vdblEEFrom, double vdblEETo, double vdblERFrom, double vdblERTo, int vintFKPensionFund, GalneRen.AutoEnrolment.Enums.AERateUpliftState venmenmValue)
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
                strSQLStatement = "spxUpdateEmployeePensionFundEmployeePensionContribution";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@dblEEFrom", SqlDbType.Float).Value = vdblEEFrom;
                cmd.Parameters.Add("@dblEETo", SqlDbType.Float).Value = vdblEETo;
                cmd.Parameters.Add("@dblERFrom", SqlDbType.Float).Value = vdblERFrom;
                cmd.Parameters.Add("@dblERTo", SqlDbType.Float).Value = vdblERTo;
                cmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = vintFKPensionFund;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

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
            return intNumberOfRecordsAffected;
        } //UpdateEmployeePensionContribution()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateEmployeePensionFundEmployeePensionContributionByPensionFundAndEmployee
        // </summary>
        //------------------------------------------------------------------------
        public static int UpdateEmployeePensionContributionByPensionFundAndEmployee(int vintFKPensionFund, int vintFKEmployee, double vdblEEFrom, double vdblEETo, double vdblERFrom, double vdblERTo, GalneRen.AutoEnrolment.Enums.AERateUpliftState venmenmValue)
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
                strSQLStatement = "spxUpdateEmployeePensionFundEmployeePensionContributionByPensionFundAndEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = vintFKPensionFund;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@dblEEFrom", SqlDbType.Float).Value = vdblEEFrom;
                cmd.Parameters.Add("@dblEETo", SqlDbType.Float).Value = vdblEETo;
                cmd.Parameters.Add("@dblERFrom", SqlDbType.Float).Value = vdblERFrom;
                cmd.Parameters.Add("@dblERTo", SqlDbType.Float).Value = vdblERTo;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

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
            return intNumberOfRecordsAffected;
        } //UpdateEmployeePensionContributionByPensionFundAndEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeePensionFundByPensionFundAndUpliftState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeAEPensionByPensionFundAndUpliftState(int vintFKPensionFund, GalneRen.AutoEnrolment.Enums.AERateUpliftState venmenmValue, IXVENOR.clsDALEmployeesRequiringPensionUpliftFilters vobjDALEmployeesRequiringPensionUpliftFilters, ref IXVENOR.Datasets.Extended.dstxEmployeePensionFundByPensionFundAndUpliftState.spxSelectEmployeePensionFundByPensionFundAndUpliftStateDataTable rdtSelectEmployeePensionFundByPensionFundAndUpliftState)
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
                strSQLStatement = "spxSelectEmployeePensionFundByPensionFundAndUpliftState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).Value = vintFKPensionFund;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;
                cmd.Parameters.Add("@lngenmPensionNumericType", SqlDbType.Int).Value = (int)vobjDALEmployeesRequiringPensionUpliftFilters.enmPensionNumericType;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectEmployeePensionFundByPensionFundAndUpliftState.Load(cmd.ExecuteReader());

                if (rdtSelectEmployeePensionFundByPensionFundAndUpliftState.Rows.Count == 0)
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
        } //SelectEmployeeAEPensionByPensionFundAndUpliftState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeePensionFundByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeePensionFundByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstEmployeePensionFund.tblEmployeePensionFundDataTable rdtEmployeePensionFund)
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
                strSQLStatement = "spxSelectEmployeePensionFundByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeePensionFund.Load(cmd.ExecuteReader());

                if (rdtEmployeePensionFund.Rows.Count == 0)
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
        } //SelectEmployeePensionFundByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into EmployeePensionFund objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.EmployeePensionFund> rlsEmployeePensionFund)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrEmployeePensionFund = rcmd.ExecuteReader();
                while (dtrEmployeePensionFund.Read())
                {
                    IXVENOR.Lists.Table.EmployeePensionFund myEmployeePensionFund = new IXVENOR.Lists.Table.EmployeePensionFund();
                    myEmployeePensionFund.lngPKEmployeePensionFund = (int)dtrEmployeePensionFund["lngPKEmployeePensionFund"];
                    myEmployeePensionFund.lngFKEmployee = (int)dtrEmployeePensionFund["lngFKEmployee"];
                    myEmployeePensionFund.lngFKPensionFund = (int)dtrEmployeePensionFund["lngFKPensionFund"];
                    myEmployeePensionFund.lngFKLUPensionSchemeType = (int)dtrEmployeePensionFund["lngFKLUPensionSchemeType"];
                    myEmployeePensionFund.strEmployeeSchemeRef = dtrEmployeePensionFund["strEmployeeSchemeRef"].ToString();
                    myEmployeePensionFund.dblMPEE = (double)dtrEmployeePensionFund["dblMPEE"];
                    myEmployeePensionFund.dblMPER = (double)dtrEmployeePensionFund["dblMPER"];
                    myEmployeePensionFund.blnMainPension = (bool)dtrEmployeePensionFund["blnMainPension"];
                    myEmployeePensionFund.blnEmployeePercentage = (bool)dtrEmployeePensionFund["blnEmployeePercentage"];
                    myEmployeePensionFund.blnEmployerPercentage = (bool)dtrEmployeePensionFund["blnEmployerPercentage"];
                    myEmployeePensionFund.dblEePercent = (double)dtrEmployeePensionFund["dblEePercent"];
                    myEmployeePensionFund.dblErPercent = (double)dtrEmployeePensionFund["dblErPercent"];
                    myEmployeePensionFund.blnLimits = (bool)dtrEmployeePensionFund["blnLimits"];
                    myEmployeePensionFund.blnEmployerPaysEeNIRebate = (bool)dtrEmployeePensionFund["blnEmployerPaysEeNIRebate"];
                    myEmployeePensionFund.lngPenNo = (int)dtrEmployeePensionFund["lngPenNo"];
                    myEmployeePensionFund.blnOptedOut = (bool)dtrEmployeePensionFund["blnOptedOut"];
                    myEmployeePensionFund.blnAEPension = (bool)dtrEmployeePensionFund["blnAEPension"];
                    myEmployeePensionFund.dtmPensionEndDate = (DateTime)dtrEmployeePensionFund["dtmPensionEndDate"];
                    myEmployeePensionFund.blnEeAVCPercentage = (bool)dtrEmployeePensionFund["blnEeAVCPercentage"];
                    myEmployeePensionFund.dblEmpAVCValue = (double)dtrEmployeePensionFund["dblEmpAVCValue"];
                    myEmployeePensionFund.dblEEPerAVCValue = (double)dtrEmployeePensionFund["dblEEPerAVCValue"];
                    myEmployeePensionFund.blnDBTransitionalPeriod = (bool)dtrEmployeePensionFund["blnDBTransitionalPeriod"];
                    myEmployeePensionFund.blnSalaryExchange = (bool)dtrEmployeePensionFund["blnSalaryExchange"];
                    myEmployeePensionFund.dblErNICReinvestment = (double)dtrEmployeePensionFund["dblErNICReinvestment"];
                    myEmployeePensionFund.lngOptIn = (int)dtrEmployeePensionFund["lngOptIn"];
                    myEmployeePensionFund.lngFKAEGroup = (int)dtrEmployeePensionFund["lngFKAEGroup"];
                    myEmployeePensionFund.lngFKPaymentSource = (int)dtrEmployeePensionFund["lngFKPaymentSource"];
                    myEmployeePensionFund.lngenmPostponementState = (int)dtrEmployeePensionFund["lngenmPostponementState"];
                    myEmployeePensionFund.lngWPKEmployeePensionFund = (int)dtrEmployeePensionFund["lngWPKEmployeePensionFund"];
                    myEmployeePensionFund.lngenmPortalRowStatus = (int)dtrEmployeePensionFund["lngenmPortalRowStatus"];
                    myEmployeePensionFund.lngenmAERateUpliftState = (int)dtrEmployeePensionFund["lngenmAERateUpliftState"];
                    myEmployeePensionFund.lngFKEmployeePensionFundPreviousYear = (int)dtrEmployeePensionFund["lngFKEmployeePensionFundPreviousYear"];
                    myEmployeePensionFund.blnReinvestAllEmployeeSavings = (bool)dtrEmployeePensionFund["blnReinvestAllEmployeeSavings"];
                    myEmployeePensionFund.strID = dtrEmployeePensionFund["strID"].ToString();

                    rlsEmployeePensionFund.Add(myEmployeePensionFund);
                }
                dtrEmployeePensionFund.Close();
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
