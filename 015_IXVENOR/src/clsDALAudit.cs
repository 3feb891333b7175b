using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Audit table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAudit
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one Audit record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spSelect1Audit";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        // Select one Audit record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Audit> rlsAudit)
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
                strSQLStatement = "spSelect1Audit";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAudit);

                if (rlsAudit.Count == 0)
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
        // Select all Audit records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spSelectAllAudit";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        // Select all Audit records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.Audit> rlsAudit)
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
                strSQLStatement = "spSelectAllAudit";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAudit);

                if (rlsAudit.Count == 0)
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
        // Delete one Audit record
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
                strSQLStatement = "spDelete1Audit";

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
        // Delete all Audit records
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
                strSQLStatement = "spDeleteAllAudit";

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
        // Insert a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vdrAudit, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Audit vobjAudit, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vobjAudit, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAudit.tblAuditRow vdrAudit, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vdrAudit, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Audit vobjAudit, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vobjAudit, clsEnum.enmSQLOperation.Insert);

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
        // Update a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAudit.tblAuditRow vdrAudit)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vdrAudit, clsEnum.enmSQLOperation.Update);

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
        // Update a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Audit vobjAudit)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vobjAudit, clsEnum.enmSQLOperation.Update);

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
        // Update a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAudit.tblAuditRow vdrAudit, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vdrAudit, clsEnum.enmSQLOperation.Update);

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
        // Update a Audit record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Audit vobjAudit, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAuditParameter objclsDALAuditParameter = new clsDALAuditParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAudit";

                cmd.CommandText = strSQLStatement;
                objclsDALAuditParameter.SetParameter(ref cmd, vobjAudit, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAuditByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spSelectByFKForAuditByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        // Runs spSelectByFKForAuditByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spSelectByFKForAuditByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        // Runs spSelectByFKForAuditByAuditPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAuditPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spSelectByFKForAuditByAuditPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectByFKAuditPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAuditByCompany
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
                strSQLStatement = "spDeleteByFKForAuditByCompany";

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
        // Runs spDeleteByFKForAuditByEmployee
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
                strSQLStatement = "spDeleteByFKForAuditByEmployee";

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
        // Runs spDeleteByFKForAuditByAuditPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAuditPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAuditByAuditPreviousYear";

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
        } //DeleteByFKAuditPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWherestrChangeDescriptionEquals
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWherestrChangeDescriptionEquals(int vintFK, string vstrChangeDescription, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWherestrChangeDescriptionEquals";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@strChangeDescription", SqlDbType.VarChar).Value = vstrChangeDescription;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWherestrChangeDescriptionEquals()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWherestrChangeDescriptionStartswith
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWherestrChangeDescriptionStartswith(int vintFK, string vstrChangeDescription, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWherestrChangeDescriptionStartswith";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@strChangeDescription", SqlDbType.VarChar).Value = vstrChangeDescription;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWherestrChangeDescriptionStartswith()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWherestrChangeDescriptionContains
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWherestrChangeDescriptionContains(int vintFK, string vstrChangeDescription, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWherestrChangeDescriptionContains";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@strChangeDescription", SqlDbType.VarChar).Value = vstrChangeDescription;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWherestrChangeDescriptionContains()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWherestrChangeDescriptionEndswith
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWherestrChangeDescriptionEndswith(int vintFK, string vstrChangeDescription, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWherestrChangeDescriptionEndswith";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@strChangeDescription", SqlDbType.VarChar).Value = vstrChangeDescription;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWherestrChangeDescriptionEndswith()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWhereblnProcessingTrue
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWhereblnProcessingTrue(int vintFK, bool vblnProcessing, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWhereblnProcessingTrue";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = vblnProcessing;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWhereblnProcessingTrue()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWhereblnProcessingFalse
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWhereblnProcessingFalse(int vintFK, bool vblnProcessing, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWhereblnProcessingFalse";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@blnProcessing", SqlDbType.Bit).Value = vblnProcessing;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWhereblnProcessingFalse()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedEquals
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedEquals(int vintFK, System.DateTime vdtmDateChanged, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedEquals";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdtmDateChanged;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedEquals()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthan
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedGreaterthan(int vintFK, System.DateTime vdtmDateChanged, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthan";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdtmDateChanged;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedGreaterthan()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto(int vintFK, System.DateTime vdtmDateChanged, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdtmDateChanged;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedLessthan
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedLessthan(int vintFK, System.DateTime vdtmDateChanged, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedLessthan";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdtmDateChanged;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedLessthan()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto(int vintFK, System.DateTime vdtmDateChanged, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChanged", SqlDbType.DateTime).Value = vdtmDateChanged;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditByFKCompanyWheredtmDateChangedBetween
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditByFKCompanyWheredtmDateChangedBetween(int vintFK, System.DateTime vdtmDateChangedFrom, System.DateTime vdtmDateChangedTo, ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditByFKCompanyWheredtmDateChangedBetween";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@dtmDateChangedFrom", SqlDbType.DateTime).Value = vdtmDateChangedFrom;
                cmd.Parameters.Add("@dtmDateChangedTo", SqlDbType.DateTime).Value = vdtmDateChangedTo;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditByFKCompanyWheredtmDateChangedBetween()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAuditWhereblnProcessingTrue
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAuditWhereblnProcessingTrue(ref IXVENOR.Datasets.Standard.dstAudit.tblAuditDataTable rdtAudit)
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
                strSQLStatement = "spxSelectAuditWhereblnProcessingTrue";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAudit.Load(cmd.ExecuteReader());

                if (rdtAudit.Rows.Count == 0)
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
        } //SelectAuditWhereblnProcessingTrue()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into Audit objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Audit> rlsAudit)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAudit = rcmd.ExecuteReader();
                while (dtrAudit.Read())
                {
                    IXVENOR.Lists.Table.Audit myAudit = new IXVENOR.Lists.Table.Audit();
                    myAudit.lngPKAudit = (int)dtrAudit["lngPKAudit"];
                    myAudit.lngFKCompany = (int)dtrAudit["lngFKCompany"];
                    myAudit.lngFKEmployee = (int)dtrAudit["lngFKEmployee"];
                    myAudit.dtmDateChanged = (DateTime)dtrAudit["dtmDateChanged"];
                    myAudit.dtmTimeChanged = (DateTime)dtrAudit["dtmTimeChanged"];
                    myAudit.strChangeDescription = dtrAudit["strChangeDescription"].ToString();
                    myAudit.strOldValue = dtrAudit["strOldValue"].ToString();
                    myAudit.strNewValue = dtrAudit["strNewValue"].ToString();
                    myAudit.blnProcessing = (bool)dtrAudit["blnProcessing"];
                    myAudit.lngFKAuditPreviousYear = (int)dtrAudit["lngFKAuditPreviousYear"];

                    rlsAudit.Add(myAudit);
                }
                dtrAudit.Close();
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
