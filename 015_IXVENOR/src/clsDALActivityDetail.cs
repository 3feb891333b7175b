using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the ActivityDetail table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALActivityDetail
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one ActivityDetail record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelect1ActivityDetail";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        // Select one ActivityDetail record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.ActivityDetail> rlsActivityDetail)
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
                strSQLStatement = "spSelect1ActivityDetail";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsActivityDetail);

                if (rlsActivityDetail.Count == 0)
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
        // Select all ActivityDetail records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectAllActivityDetail";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        // Select all ActivityDetail records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.ActivityDetail> rlsActivityDetail)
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
                strSQLStatement = "spSelectAllActivityDetail";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsActivityDetail);

                if (rlsActivityDetail.Count == 0)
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
        // Delete one ActivityDetail record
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
                strSQLStatement = "spDelete1ActivityDetail";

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
        // Delete all ActivityDetail records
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
                strSQLStatement = "spDeleteAllActivityDetail";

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
        // Insert a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vdrActivityDetail, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vobjActivityDetail, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vdrActivityDetail, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vobjActivityDetail, clsEnum.enmSQLOperation.Insert);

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
        // Update a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow vdrActivityDetail)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vdrActivityDetail, clsEnum.enmSQLOperation.Update);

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
        // Update a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vobjActivityDetail, clsEnum.enmSQLOperation.Update);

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
        // Update a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow vdrActivityDetail, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vdrActivityDetail, clsEnum.enmSQLOperation.Update);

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
        // Update a ActivityDetail record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.ActivityDetail vobjActivityDetail, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALActivityDetailParameter objclsDALActivityDetailParameter = new clsDALActivityDetailParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateActivityDetail";

                cmd.CommandText = strSQLStatement;
                objclsDALActivityDetailParameter.SetParameter(ref cmd, vobjActivityDetail, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForActivityDetailByActivity
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKActivity(int vintFK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByFKForActivityDetailByActivity";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        } //SelectByFKActivity()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForActivityDetailByAssignedTo
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAssignedTo(int vintFK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByFKForActivityDetailByAssignedTo";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        } //SelectByFKAssignedTo()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForActivityDetailByActivityDetailPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKActivityDetailPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByFKForActivityDetailByActivityDetailPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        } //SelectByFKActivityDetailPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForActivityDetailByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByFKForActivityDetailByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        // Runs spSelectByFKForActivityDetailBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKSection(int vintFK, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByFKForActivityDetailBySection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        } //SelectByFKSection()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForActivityDetailByProgress
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumProgress(int vintValue, ref IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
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
                strSQLStatement = "spSelectByEnumForActivityDetailByProgress";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtActivityDetail.Load(cmd.ExecuteReader());

                if (rdtActivityDetail.Rows.Count == 0)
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
        } //SelectByEnumProgress()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForActivityDetailByActivity
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKActivity(int vintFK)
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
                strSQLStatement = "spDeleteByFKForActivityDetailByActivity";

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
        } //DeleteByFKActivity()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForActivityDetailByAssignedTo
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAssignedTo(int vintFK)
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
                strSQLStatement = "spDeleteByFKForActivityDetailByAssignedTo";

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
        } //DeleteByFKAssignedTo()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForActivityDetailByActivityDetailPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKActivityDetailPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForActivityDetailByActivityDetailPreviousYear";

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
        } //DeleteByFKActivityDetailPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForActivityDetailByCompany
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
                strSQLStatement = "spDeleteByFKForActivityDetailByCompany";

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
        // Runs spDeleteByFKForActivityDetailBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKSection(int vintFK)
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
                strSQLStatement = "spDeleteByFKForActivityDetailBySection";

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
        } //DeleteByFKSection()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into ActivityDetail objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.ActivityDetail> rlsActivityDetail)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrActivityDetail = rcmd.ExecuteReader();
                while (dtrActivityDetail.Read())
                {
                    IXVENOR.Lists.Table.ActivityDetail myActivityDetail = new IXVENOR.Lists.Table.ActivityDetail();
                    myActivityDetail.lngPKActivityDetail = (int)dtrActivityDetail["lngPKActivityDetail"];
                    myActivityDetail.lngFKActivity = (int)dtrActivityDetail["lngFKActivity"];
                    myActivityDetail.lngFKAssignedTo = (int)dtrActivityDetail["lngFKAssignedTo"];
                    myActivityDetail.dtmStart = (DateTime)dtrActivityDetail["dtmStart"];
                    myActivityDetail.dtmEnd = (DateTime)dtrActivityDetail["dtmEnd"];
                    myActivityDetail.dtmCreated = (DateTime)dtrActivityDetail["dtmCreated"];
                    myActivityDetail.lngenmProgress = (int)dtrActivityDetail["lngenmProgress"];
                    myActivityDetail.lngFKActivityDetailPreviousYear = (int)dtrActivityDetail["lngFKActivityDetailPreviousYear"];
                    myActivityDetail.lngFKCompany = (int)dtrActivityDetail["lngFKCompany"];
                    myActivityDetail.lngFKSection = (int)dtrActivityDetail["lngFKSection"];
                    myActivityDetail.strFormName = dtrActivityDetail["strFormName"].ToString();

                    rlsActivityDetail.Add(myActivityDetail);
                }
                dtrActivityDetail.Close();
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
