using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the ReportEPSPayrollStatus table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALReportEPSPayrollStatus
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one ReportEPSPayrollStatus record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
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
                strSQLStatement = "spSelect1ReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtReportEPSPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtReportEPSPayrollStatus.Rows.Count == 0)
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
        // Select one ReportEPSPayrollStatus record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.ReportEPSPayrollStatus> rlsReportEPSPayrollStatus)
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
                strSQLStatement = "spSelect1ReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsReportEPSPayrollStatus);

                if (rlsReportEPSPayrollStatus.Count == 0)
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
        // Select all ReportEPSPayrollStatus records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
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
                strSQLStatement = "spSelectAllReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtReportEPSPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtReportEPSPayrollStatus.Rows.Count == 0)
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
        // Select all ReportEPSPayrollStatus records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.ReportEPSPayrollStatus> rlsReportEPSPayrollStatus)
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
                strSQLStatement = "spSelectAllReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsReportEPSPayrollStatus);

                if (rlsReportEPSPayrollStatus.Count == 0)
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
        // Delete one ReportEPSPayrollStatus record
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
                strSQLStatement = "spDelete1ReportEPSPayrollStatus";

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
        // Delete all ReportEPSPayrollStatus records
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
                strSQLStatement = "spDeleteAllReportEPSPayrollStatus";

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
        // Insert a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vdrReportEPSPayrollStatus, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vobjReportEPSPayrollStatus, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vdrReportEPSPayrollStatus, clsEnum.enmSQLOperation.Insert);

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
        // Insert a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vobjReportEPSPayrollStatus, clsEnum.enmSQLOperation.Insert);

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
        // Update a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vdrReportEPSPayrollStatus, clsEnum.enmSQLOperation.Update);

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
        // Update a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vobjReportEPSPayrollStatus, clsEnum.enmSQLOperation.Update);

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
        // Update a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vdrReportEPSPayrollStatus, clsEnum.enmSQLOperation.Update);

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
        // Update a ReportEPSPayrollStatus record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALReportEPSPayrollStatusParameter objclsDALReportEPSPayrollStatusParameter = new clsDALReportEPSPayrollStatusParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateReportEPSPayrollStatus";

                cmd.CommandText = strSQLStatement;
                objclsDALReportEPSPayrollStatusParameter.SetParameter(ref cmd, vobjReportEPSPayrollStatus, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForReportEPSPayrollStatusByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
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
                strSQLStatement = "spSelectByFKForReportEPSPayrollStatusByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtReportEPSPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtReportEPSPayrollStatus.Rows.Count == 0)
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
        // Runs spSelectByFKForReportEPSPayrollStatusByUser
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKUser(int vintFK, ref IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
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
                strSQLStatement = "spSelectByFKForReportEPSPayrollStatusByUser";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtReportEPSPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtReportEPSPayrollStatus.Rows.Count == 0)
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
        // Runs spSelectByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKReportEPSPayrollStatusPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusDataTable rdtReportEPSPayrollStatus)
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
                strSQLStatement = "spSelectByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtReportEPSPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtReportEPSPayrollStatus.Rows.Count == 0)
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
        } //SelectByFKReportEPSPayrollStatusPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForReportEPSPayrollStatusByCompany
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
                strSQLStatement = "spDeleteByFKForReportEPSPayrollStatusByCompany";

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
        // Runs spDeleteByFKForReportEPSPayrollStatusByUser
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
                strSQLStatement = "spDeleteByFKForReportEPSPayrollStatusByUser";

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
        // Runs spDeleteByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKReportEPSPayrollStatusPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear";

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
        } //DeleteByFKReportEPSPayrollStatusPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into ReportEPSPayrollStatus objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.ReportEPSPayrollStatus> rlsReportEPSPayrollStatus)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrReportEPSPayrollStatus = rcmd.ExecuteReader();
                while (dtrReportEPSPayrollStatus.Read())
                {
                    IXVENOR.Lists.Table.ReportEPSPayrollStatus myReportEPSPayrollStatus = new IXVENOR.Lists.Table.ReportEPSPayrollStatus();
                    myReportEPSPayrollStatus.lngPKReportEPSPayrollStatus = (int)dtrReportEPSPayrollStatus["lngPKReportEPSPayrollStatus"];
                    myReportEPSPayrollStatus.lngFKCompany = (int)dtrReportEPSPayrollStatus["lngFKCompany"];
                    myReportEPSPayrollStatus.lngFKUser = (int)dtrReportEPSPayrollStatus["lngFKUser"];
                    myReportEPSPayrollStatus.strCompanyName = dtrReportEPSPayrollStatus["strCompanyName"].ToString();
                    myReportEPSPayrollStatus.strClientNumber = dtrReportEPSPayrollStatus["strClientNumber"].ToString();
                    myReportEPSPayrollStatus.strSection = dtrReportEPSPayrollStatus["strSection"].ToString();
                    myReportEPSPayrollStatus.strEPSStatus = dtrReportEPSPayrollStatus["strEPSStatus"].ToString();
                    myReportEPSPayrollStatus.lngMonth = (int)dtrReportEPSPayrollStatus["lngMonth"];
                    myReportEPSPayrollStatus.dblSSPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblSSPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblSMPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblSMPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblSMPCompYTD = (double)dtrReportEPSPayrollStatus["dblSMPCompYTD"];
                    myReportEPSPayrollStatus.dblOSPPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblOSPPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblOSPPCompYTD = (double)dtrReportEPSPayrollStatus["dblOSPPCompYTD"];
                    myReportEPSPayrollStatus.dblASPPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblASPPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblASPPCompYTD = (double)dtrReportEPSPayrollStatus["dblASPPCompYTD"];
                    myReportEPSPayrollStatus.dblSAPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblSAPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblSAPCompYTD = (double)dtrReportEPSPayrollStatus["dblSAPCompYTD"];
                    myReportEPSPayrollStatus.dblCISDeductionsYTD = (double)dtrReportEPSPayrollStatus["dblCISDeductionsYTD"];
                    myReportEPSPayrollStatus.dblNICHolidayYTD = (double)dtrReportEPSPayrollStatus["dblNICHolidayYTD"];
                    myReportEPSPayrollStatus.strRTIStatus = dtrReportEPSPayrollStatus["strRTIStatus"].ToString();
                    myReportEPSPayrollStatus.strRTISubmissionType = dtrReportEPSPayrollStatus["strRTISubmissionType"].ToString();
                    myReportEPSPayrollStatus.dtmEPSInactivityDate = (DateTime)dtrReportEPSPayrollStatus["dtmEPSInactivityDate"];
                    myReportEPSPayrollStatus.dblSHPPRecoveryYTD = (double)dtrReportEPSPayrollStatus["dblSHPPRecoveryYTD"];
                    myReportEPSPayrollStatus.dblSHPPCompYTD = (double)dtrReportEPSPayrollStatus["dblSHPPCompYTD"];
                    myReportEPSPayrollStatus.lngFKReportEPSPayrollStatusPreviousYear = (int)dtrReportEPSPayrollStatus["lngFKReportEPSPayrollStatusPreviousYear"];

                    rlsReportEPSPayrollStatus.Add(myReportEPSPayrollStatus);
                }
                dtrReportEPSPayrollStatus.Close();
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
