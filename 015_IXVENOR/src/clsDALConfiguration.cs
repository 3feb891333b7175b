using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Configuration table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALConfiguration
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one Configuration record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelect1Configuration";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        // Select one Configuration record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Configuration> rlsConfiguration)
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
                strSQLStatement = "spSelect1Configuration";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsConfiguration);

                if (rlsConfiguration.Count == 0)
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
        // Select all Configuration records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectAllConfiguration";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        // Select all Configuration records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.Configuration> rlsConfiguration)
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
                strSQLStatement = "spSelectAllConfiguration";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsConfiguration);

                if (rlsConfiguration.Count == 0)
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
        // Delete one Configuration record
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
                strSQLStatement = "spDelete1Configuration";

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
        // Delete all Configuration records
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
                strSQLStatement = "spDeleteAllConfiguration";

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
        // Insert a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow vdrConfiguration, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vdrConfiguration, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Configuration vobjConfiguration, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vobjConfiguration, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow vdrConfiguration, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vdrConfiguration, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Configuration vobjConfiguration, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vobjConfiguration, clsEnum.enmSQLOperation.Insert);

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
        // Update a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow vdrConfiguration)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vdrConfiguration, clsEnum.enmSQLOperation.Update);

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
        // Update a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Configuration vobjConfiguration)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vobjConfiguration, clsEnum.enmSQLOperation.Update);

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
        // Update a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationRow vdrConfiguration, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vdrConfiguration, clsEnum.enmSQLOperation.Update);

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
        // Update a Configuration record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Configuration vobjConfiguration, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALConfigurationParameter objclsDALConfigurationParameter = new clsDALConfigurationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateConfiguration";

                cmd.CommandText = strSQLStatement;
                objclsDALConfigurationParameter.SetParameter(ref cmd, vobjConfiguration, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForConfigurationByVariant
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKVariant(int vintFK, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByFKForConfigurationByVariant";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByFKVariant()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForConfigurationByUserOfSubmitter
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKUserOfSubmitter(int vintFK, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByFKForConfigurationByUserOfSubmitter";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByFKUserOfSubmitter()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForConfigurationByConfigurationPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKConfigurationPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByFKForConfigurationByConfigurationPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByFKConfigurationPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByUIStyle
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumUIStyle(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByUIStyle";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumUIStyle()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByInvoiceMigrationStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumInvoiceMigrationStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByInvoiceMigrationStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumInvoiceMigrationStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByPortalActivationStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalActivationStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByPortalActivationStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumPortalActivationStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByPasswordPolicy
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPasswordPolicy(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByPasswordPolicy";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumPasswordPolicy()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByPasswordChangeFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPasswordChangeFrequency(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByPasswordChangeFrequency";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumPasswordChangeFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByAutomatedReportsExportFolderStructure
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumAutomatedReportsExportFolderStructure(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByAutomatedReportsExportFolderStructure";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumAutomatedReportsExportFolderStructure()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForConfigurationByLockControls
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumLockControls(int vintValue, ref IXVENOR.Datasets.Standard.dstConfiguration.tblConfigurationDataTable rdtConfiguration)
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
                strSQLStatement = "spSelectByEnumForConfigurationByLockControls";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtConfiguration.Load(cmd.ExecuteReader());

                if (rdtConfiguration.Rows.Count == 0)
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
        } //SelectByEnumLockControls()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForConfigurationByVariant
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKVariant(int vintFK)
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
                strSQLStatement = "spDeleteByFKForConfigurationByVariant";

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
        } //DeleteByFKVariant()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForConfigurationByUserOfSubmitter
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKUserOfSubmitter(int vintFK)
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
                strSQLStatement = "spDeleteByFKForConfigurationByUserOfSubmitter";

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
        } //DeleteByFKUserOfSubmitter()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForConfigurationByConfigurationPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKConfigurationPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForConfigurationByConfigurationPreviousYear";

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
        } //DeleteByFKConfigurationPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into Configuration objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Configuration> rlsConfiguration)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrConfiguration = rcmd.ExecuteReader();
                while (dtrConfiguration.Read())
                {
                    IXVENOR.Lists.Table.Configuration myConfiguration = new IXVENOR.Lists.Table.Configuration();
                    myConfiguration.lngPKConfiguration = (int)dtrConfiguration["lngPKConfiguration"];
                    myConfiguration.lngFKVariant = (int)dtrConfiguration["lngFKVariant"];
                    myConfiguration.dtmDateLastArchived = (DateTime)dtrConfiguration["dtmDateLastArchived"];
                    myConfiguration.lngMigrationMode = (int)dtrConfiguration["lngMigrationMode"];
                    myConfiguration.strVersion = dtrConfiguration["strVersion"].ToString();
                    myConfiguration.lngReportTimeDelay = (int)dtrConfiguration["lngReportTimeDelay"];
                    myConfiguration.dtmDemoEndDate = (DateTime)dtrConfiguration["dtmDemoEndDate"];
                    myConfiguration.blnDeveloper = (bool)dtrConfiguration["blnDeveloper"];
                    myConfiguration.blnSuppressOrderMessage = (bool)dtrConfiguration["blnSuppressOrderMessage"];
                    myConfiguration.blnSuppressEOYMessage = (bool)dtrConfiguration["blnSuppressEOYMessage"];
                    myConfiguration.blnTelveRa = (bool)dtrConfiguration["blnTelveRa"];
                    myConfiguration.blnClientCodeSet = (bool)dtrConfiguration["blnClientCodeSet"];
                    myConfiguration.lngSelectNumberofCompanies = (int)dtrConfiguration["lngSelectNumberofCompanies"];
                    myConfiguration.lngCompanyIndex = (int)dtrConfiguration["lngCompanyIndex"];
                    myConfiguration.blnUseSystemDate = (bool)dtrConfiguration["blnUseSystemDate"];
                    myConfiguration.blnReportInitialise = (bool)dtrConfiguration["blnReportInitialise"];
                    myConfiguration.blnSearchAllCompaniesForEmployee = (bool)dtrConfiguration["blnSearchAllCompaniesForEmployee"];
                    myConfiguration.blnEmploymentAgencyBilling = (bool)dtrConfiguration["blnEmploymentAgencyBilling"];
                    myConfiguration.blnUmbrellaCompany = (bool)dtrConfiguration["blnUmbrellaCompany"];
                    myConfiguration.dblP6HighWaterMark = (double)dtrConfiguration["dblP6HighWaterMark"];
                    myConfiguration.dblP9HighWaterMark = (double)dtrConfiguration["dblP9HighWaterMark"];
                    myConfiguration.dblSl1HighWaterMark = (double)dtrConfiguration["dblSl1HighWaterMark"];
                    myConfiguration.dblSl2HighWaterMark = (double)dtrConfiguration["dblSl2HighWaterMark"];
                    myConfiguration.dblRemHighWaterMark = (double)dtrConfiguration["dblRemHighWaterMark"];
                    myConfiguration.dblNotHighWaterMark = (double)dtrConfiguration["dblNotHighWaterMark"];
                    myConfiguration.dtmVersionReminder = (DateTime)dtrConfiguration["dtmVersionReminder"];
                    myConfiguration.strLatestDownloadedVersion = dtrConfiguration["strLatestDownloadedVersion"].ToString();
                    myConfiguration.strPdfPayslipFilePath = dtrConfiguration["strPdfPayslipFilePath"].ToString();
                    myConfiguration.blnWinDefPrinter = (bool)dtrConfiguration["blnWinDefPrinter"];
                    myConfiguration.strMAMUTServerName = dtrConfiguration["strMAMUTServerName"].ToString();
                    myConfiguration.strMAMUTInstanceName = dtrConfiguration["strMAMUTInstanceName"].ToString();
                    myConfiguration.lngMAMUTSystemDatabaseID = (int)dtrConfiguration["lngMAMUTSystemDatabaseID"];
                    myConfiguration.strMAMUTIniLocation = dtrConfiguration["strMAMUTIniLocation"].ToString();
                    myConfiguration.strUserName = dtrConfiguration["strUserName"].ToString();
                    myConfiguration.strPassword = dtrConfiguration["strPassword"].ToString();
                    myConfiguration.strDomain = dtrConfiguration["strDomain"].ToString();
                    myConfiguration.strIPAddress = dtrConfiguration["strIPAddress"].ToString();
                    myConfiguration.blnThreePartP45Stat = (bool)dtrConfiguration["blnThreePartP45Stat"];
                    myConfiguration.blnSQLBackupUsed = (bool)dtrConfiguration["blnSQLBackupUsed"];
                    myConfiguration.blnShowCompanyRef = (bool)dtrConfiguration["blnShowCompanyRef"];
                    myConfiguration.blnNoParallelRun = (bool)dtrConfiguration["blnNoParallelRun"];
                    myConfiguration.blnCompRefInCompCbo = (bool)dtrConfiguration["blnCompRefInCompCbo"];
                    myConfiguration.blnLeaveClosed = (bool)dtrConfiguration["blnLeaveClosed"];
                    myConfiguration.strCMECExportPath = dtrConfiguration["strCMECExportPath"].ToString();
                    myConfiguration.blnDisableLoginCount = (bool)dtrConfiguration["blnDisableLoginCount"];
                    myConfiguration.blnFBINoDelay = (bool)dtrConfiguration["blnFBINoDelay"];
                    myConfiguration.strPayslipEmailSubject = dtrConfiguration["strPayslipEmailSubject"].ToString();
                    myConfiguration.blnPasswordEmployeePayslips = (bool)dtrConfiguration["blnPasswordEmployeePayslips"];
                    myConfiguration.blnRTIEnabled = (bool)dtrConfiguration["blnRTIEnabled"];
                    myConfiguration.blnRTICompression = (bool)dtrConfiguration["blnRTICompression"];
                    myConfiguration.strEP60FolderPath = dtrConfiguration["strEP60FolderPath"].ToString();
                    myConfiguration.blnAutoAllocateFunding = (bool)dtrConfiguration["blnAutoAllocateFunding"];
                    myConfiguration.blnAutoAdjustForStatutoryFunding = (bool)dtrConfiguration["blnAutoAdjustForStatutoryFunding"];
                    myConfiguration.dtmRTIQuerySubmissionsDate = (DateTime)dtrConfiguration["dtmRTIQuerySubmissionsDate"];
                    myConfiguration.blnDoNotAdjustEffectiveDates = (bool)dtrConfiguration["blnDoNotAdjustEffectiveDates"];
                    myConfiguration.strSageJournalPath = dtrConfiguration["strSageJournalPath"].ToString();
                    myConfiguration.blnPayrollLiteDemo = (bool)dtrConfiguration["blnPayrollLiteDemo"];
                    myConfiguration.blnHourlyNetCalculations = (bool)dtrConfiguration["blnHourlyNetCalculations"];
                    myConfiguration.strServer = dtrConfiguration["strServer"].ToString();
                    myConfiguration.lngPortNumber = (int)dtrConfiguration["lngPortNumber"];
                    myConfiguration.blnSubmissionInProgress = (bool)dtrConfiguration["blnSubmissionInProgress"];
                    myConfiguration.lngFKUserOfSubmitter = (int)dtrConfiguration["lngFKUserOfSubmitter"];
                    myConfiguration.strEPayslipFolderPath = dtrConfiguration["strEPayslipFolderPath"].ToString();
                    myConfiguration.strEP45FolderPath = dtrConfiguration["strEP45FolderPath"].ToString();
                    myConfiguration.strP32FolderPath = dtrConfiguration["strP32FolderPath"].ToString();
                    myConfiguration.strEP60EmailSubject = dtrConfiguration["strEP60EmailSubject"].ToString();
                    myConfiguration.strEP45EmailSubject = dtrConfiguration["strEP45EmailSubject"].ToString();
                    myConfiguration.strP32EmailSubject = dtrConfiguration["strP32EmailSubject"].ToString();
                    myConfiguration.lngCustomerTypeEnum = (int)dtrConfiguration["lngCustomerTypeEnum"];
                    myConfiguration.blnPasswordP32Reports = (bool)dtrConfiguration["blnPasswordP32Reports"];
                    myConfiguration.strMigrationPath = dtrConfiguration["strMigrationPath"].ToString();
                    myConfiguration.blnTaxBillInProgress = (bool)dtrConfiguration["blnTaxBillInProgress"];
                    myConfiguration.lngEnumFeatureSet = (int)dtrConfiguration["lngEnumFeatureSet"];
                    myConfiguration.blnIncludeEOYDeclarations = (bool)dtrConfiguration["blnIncludeEOYDeclarations"];
                    myConfiguration.blnUseBureauEmailMessage = (bool)dtrConfiguration["blnUseBureauEmailMessage"];
                    myConfiguration.lngSSRSStartWM = (int)dtrConfiguration["lngSSRSStartWM"];
                    myConfiguration.lngSSRSEndWM = (int)dtrConfiguration["lngSSRSEndWM"];
                    myConfiguration.lngenmUIStyle = (int)dtrConfiguration["lngenmUIStyle"];
                    myConfiguration.strEPayslipPDFFilenameFormat = dtrConfiguration["strEPayslipPDFFilenameFormat"].ToString();
                    myConfiguration.strEP45PDFFilenameFormat = dtrConfiguration["strEP45PDFFilenameFormat"].ToString();
                    myConfiguration.strEP32PDFFilenameFormat = dtrConfiguration["strEP32PDFFilenameFormat"].ToString();
                    myConfiguration.strEP60PDFFilenameFormat = dtrConfiguration["strEP60PDFFilenameFormat"].ToString();
                    myConfiguration.strOtherReportsPDFFilenameFormat = dtrConfiguration["strOtherReportsPDFFilenameFormat"].ToString();
                    myConfiguration.lngenmInvoiceMigrationStatus = (int)dtrConfiguration["lngenmInvoiceMigrationStatus"];
                    myConfiguration.dtmInvoiceMigrationDate = (DateTime)dtrConfiguration["dtmInvoiceMigrationDate"];
                    myConfiguration.lngenmPortalActivationStatus = (int)dtrConfiguration["lngenmPortalActivationStatus"];
                    myConfiguration.lngFKConfigurationPreviousYear = (int)dtrConfiguration["lngFKConfigurationPreviousYear"];
                    myConfiguration.lngenmPasswordPolicy = (int)dtrConfiguration["lngenmPasswordPolicy"];
                    myConfiguration.lngMinimumPasswordLength = (int)dtrConfiguration["lngMinimumPasswordLength"];
                    myConfiguration.lngenmPasswordChangeFrequency = (int)dtrConfiguration["lngenmPasswordChangeFrequency"];
                    myConfiguration.lngenmAutomatedReportsExportFolderStructure = (int)dtrConfiguration["lngenmAutomatedReportsExportFolderStructure"];
                    myConfiguration.strAutomatedReportsPDFFilePath = dtrConfiguration["strAutomatedReportsPDFFilePath"].ToString();
                    myConfiguration.lngenmLockControls = (int)dtrConfiguration["lngenmLockControls"];

                    rlsConfiguration.Add(myConfiguration);
                }
                dtrConfiguration.Close();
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
