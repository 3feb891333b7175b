using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the BatchProcessing table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALBatchProcessing
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one BatchProcessing record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingDataTable rdtBatchProcessing)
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
                strSQLStatement = "spSelect1BatchProcessing";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBatchProcessing.Load(cmd.ExecuteReader());

                if (rdtBatchProcessing.Rows.Count == 0)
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
        // Update a BatchProcessing record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingRow vdrBatchProcessing)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALBatchProcessingParameter objclsDALBatchProcessingParameter = new clsDALBatchProcessingParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateBatchProcessing";

                cmd.CommandText = strSQLStatement;
                objclsDALBatchProcessingParameter.SetParameter(ref cmd, vdrBatchProcessing, clsEnum.enmSQLOperation.Update);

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
        // Insert a BatchProcessing record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingRow vdrBatchProcessing, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALBatchProcessingParameter objclsDALBatchProcessingParameter = new clsDALBatchProcessingParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertBatchProcessing";

                cmd.CommandText = strSQLStatement;
                objclsDALBatchProcessingParameter.SetParameter(ref cmd, vdrBatchProcessing, clsEnum.enmSQLOperation.Insert);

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
        // Runs spxSelectBatchProcessingLockedByFKUser
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBatchProcessingLockedByFKUser(int vintFKUser, ref IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingDataTable rdtBatchProcessing)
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
                strSQLStatement = "spxSelectBatchProcessingLockedByFKUser";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBatchProcessing.Load(cmd.ExecuteReader());

                if (rdtBatchProcessing.Rows.Count == 0)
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
        } //SelectBatchProcessingLockedByFKUser()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBatchProcessingLockedByFKUserAndFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBatchProcessingLockedByFKUserAndFKCompany(int vintFKUser, int vintFKCompany, ref IXVENOR.Datasets.Standard.dstBatchProcessing.tblBatchProcessingDataTable rdtBatchProcessing)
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
                strSQLStatement = "spxSelectBatchProcessingLockedByFKUserAndFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBatchProcessing.Load(cmd.ExecuteReader());

                if (rdtBatchProcessing.Rows.Count == 0)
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
        } //SelectBatchProcessingLockedByFKUserAndFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBatchProcessingUserByenmBatchStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBatchProcessingUserByenmBatchStatus(GalneRen.Payroll.Enums.BatchStatus venmenmBatchStatus, ref IXVENOR.Datasets.Extended.dstxSelectBatchProcessingUserByenmBatchStatus.spxSelectBatchProcessingUserByenmBatchStatusDataTable rdtSelectBatchProcessingUserByenmBatchStatus)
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
                strSQLStatement = "spxSelectBatchProcessingUserByenmBatchStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmBatchStatus", SqlDbType.Int).Value = (int)venmenmBatchStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectBatchProcessingUserByenmBatchStatus.Load(cmd.ExecuteReader());

                if (rdtSelectBatchProcessingUserByenmBatchStatus.Rows.Count == 0)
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
        } //SelectBatchProcessingUserByenmBatchStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBatchProcessingByFKCompanyAndenmBatchStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBatchProcessingByFKCompanyAndenmBatchStatus(int vintFKCompany, GalneRen.Payroll.Enums.BatchStatus venmenmBatchStatus, ref IXVENOR.Datasets.Extended.dstxSelectBatchProcessingByFKCompanyAndenmBatchStatus.spxSelectBatchProcessingByFKCompanyAndenmBatchStatusDataTable rdtSelectBatchProcessingByFKCompanyAndenmBatchStatus)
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
                strSQLStatement = "spxSelectBatchProcessingByFKCompanyAndenmBatchStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngenmBatchStatus", SqlDbType.Int).Value = (int)venmenmBatchStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectBatchProcessingByFKCompanyAndenmBatchStatus.Load(cmd.ExecuteReader());

                if (rdtSelectBatchProcessingByFKCompanyAndenmBatchStatus.Rows.Count == 0)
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
        } //SelectBatchProcessingByFKCompanyAndenmBatchStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBatchProcessingLockingUser
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBatchProcessingLockingUser(int vintPK, ref IXVENOR.Datasets.Extended.dstxSelectBatchProcessingLockingUser.spxSelectBatchProcessingLockingUserDataTable rdtSelectBatchProcessingLockingUser)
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
                strSQLStatement = "spxSelectBatchProcessingLockingUser";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectBatchProcessingLockingUser.Load(cmd.ExecuteReader());

                if (rdtSelectBatchProcessingLockingUser.Rows.Count == 0)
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
        } //SelectBatchProcessingLockingUser()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateBatchProcessingBatchStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateBatchProcessingBatchStatus(GalneRen.Payroll.Enums.BatchStatus venmenmToBatchStatus, GalneRen.Payroll.Enums.BatchStatus venmenmFromBatchStatus, int vintPK)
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
                strSQLStatement = "spxUpdateBatchProcessingBatchStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmToBatchStatus", SqlDbType.Int).Value = (int)venmenmToBatchStatus;
                cmd.Parameters.Add("@lngenmFromBatchStatus", SqlDbType.Int).Value = (int)venmenmFromBatchStatus;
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
        } //UpdateBatchProcessingBatchStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateBatchProcessingBatchStatusByProcessingUser
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateBatchProcessingBatchStatusByProcessingUser(GalneRen.Payroll.Enums.BatchStatus venmenmToBatchStatus, GalneRen.Payroll.Enums.BatchStatus venmenmFromBatchStatus, int vintFKUser)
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
                strSQLStatement = "spxUpdateBatchProcessingBatchStatusByProcessingUser";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmToBatchStatus", SqlDbType.Int).Value = (int)venmenmToBatchStatus;
                cmd.Parameters.Add("@lngenmFromBatchStatus", SqlDbType.Int).Value = (int)venmenmFromBatchStatus;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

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
        } //UpdateBatchProcessingBatchStatusByProcessingUser()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxPopulatetblBatchProcess
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulatetblBatchProcess(bool vblnSearchAllCompaniesForEmployee)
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
                strSQLStatement = "spxPopulatetblBatchProcess";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@blnSearchAllCompaniesForEmployee", SqlDbType.Bit).Value = vblnSearchAllCompaniesForEmployee;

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
        } //PopulatetblBatchProcess()
    }
}
