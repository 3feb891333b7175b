using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the TempUpdate table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTempUpdate
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one TempUpdate record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spSelect1TempUpdate";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        // Select all TempUpdate records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spSelectAllTempUpdate";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        // Delete one TempUpdate record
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
                strSQLStatement = "spDelete1TempUpdate";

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
        // Delete all TempUpdate records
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
                strSQLStatement = "spDeleteAllTempUpdate";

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
        // Insert a TempUpdate record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTempUpdateParameter objclsDALTempUpdateParameter = new clsDALTempUpdateParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempUpdate";

                cmd.CommandText = strSQLStatement;
                objclsDALTempUpdateParameter.SetParameter(ref cmd, vdrTempUpdate, clsEnum.enmSQLOperation.Insert);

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
        // Insert a TempUpdate record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALTempUpdateParameter objclsDALTempUpdateParameter = new clsDALTempUpdateParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempUpdate";

                cmd.CommandText = strSQLStatement;
                objclsDALTempUpdateParameter.SetParameter(ref cmd, vdrTempUpdate, clsEnum.enmSQLOperation.Insert);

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
        // Update a TempUpdate record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempUpdateParameter objclsDALTempUpdateParameter = new clsDALTempUpdateParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempUpdate";

                cmd.CommandText = strSQLStatement;
                objclsDALTempUpdateParameter.SetParameter(ref cmd, vdrTempUpdate, clsEnum.enmSQLOperation.Update);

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
        // Update a TempUpdate record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow vdrTempUpdate, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempUpdateParameter objclsDALTempUpdateParameter = new clsDALTempUpdateParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempUpdate";

                cmd.CommandText = strSQLStatement;
                objclsDALTempUpdateParameter.SetParameter(ref cmd, vdrTempUpdate, clsEnum.enmSQLOperation.Update);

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
        // Runs spxSelectByWFKTempUpdate
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWFKTempUpdate(long vlngWFK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spxSelectByWFKTempUpdate";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectByWFKTempUpdate()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempUpdateByWFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWFKCompany(long vlngWFK, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spxSelectTempUpdateByWFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectByWFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForTempUpdateByRowState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumRowState(int vintValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spSelectByEnumForTempUpdateByRowState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectByEnumRowState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForTempUpdateByUpdateState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumUpdateState(int vintValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spSelectByEnumForTempUpdateByUpdateState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectByEnumUpdateState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForTempUpdateByProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumProcessState(int vintValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spSelectByEnumForTempUpdateByProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectByEnumProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxDeleteByWFKTempUpdate
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByWFKTempUpdate(long vlngWFK)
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
                strSQLStatement = "spxDeleteByWFKTempUpdate";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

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
        } //DeleteByWFKTempUpdate()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxDeleteTempUpdateByWFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByWFKCompany(long vlngWFK)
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
                strSQLStatement = "spxDeleteTempUpdateByWFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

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
        } //DeleteByWFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempUpdateRowsByenmProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState venmenmValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spxSelectTempUpdateRowsByenmProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectTempUpdateRowsByenmProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempUpdateRowsByenmProcessStateAndParent
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectTempUpdateRowsByenmProcessStateAndParent(string vstrParent, long vlngParentWebPrimaryKey, GalneRen.Payroll.Enums.SyncProcessState venmenmValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spxSelectTempUpdateRowsByenmProcessStateAndParent";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strParent", SqlDbType.VarChar).Value = vstrParent;
                cmd.Parameters.Add("@lngParentWebPrimaryKey", SqlDbType.BigInt).Value = vlngParentWebPrimaryKey;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectTempUpdateRowsByenmProcessStateAndParent()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempUpdateRowsByenmProcessStateAndWFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectTempUpdateRowsByenmProcessStateAndWFKCompany(int vintWFKCompany, GalneRen.Payroll.Enums.SyncProcessState venmenmValue, ref IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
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
                strSQLStatement = "spxSelectTempUpdateRowsByenmProcessStateAndWFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = vintWFKCompany;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempUpdate.Load(cmd.ExecuteReader());

                if (rdtTempUpdate.Rows.Count == 0)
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
        } //SelectTempUpdateRowsByenmProcessStateAndWFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempUpdateState
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempUpdateState(int vintPKTempUpdate, GalneRen.Payroll.Enums.SyncState venmenmValue)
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
                strSQLStatement = "spxUpdateTempUpdateState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKTempUpdate", SqlDbType.Int).Value = vintPKTempUpdate;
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
            return blnSuccessful;
        } //UpdateTempUpdateState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempUpdateProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempUpdateProcessState(int vintPKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState venmenmValue)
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
                strSQLStatement = "spxUpdateTempUpdateProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKTempUpdate", SqlDbType.Int).Value = vintPKTempUpdate;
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
            return blnSuccessful;
        } //UpdateTempUpdateProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempUpdateProcessStateByWFKTempUpdate
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempUpdateProcessStateByWFKTempUpdate(int vintWFKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState venmenmValue)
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
                strSQLStatement = "spxUpdateTempUpdateProcessStateByWFKTempUpdate";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFKTempUpdate", SqlDbType.Int).Value = vintWFKTempUpdate;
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
            return blnSuccessful;
        } //UpdateTempUpdateProcessStateByWFKTempUpdate()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempUpdateProcessStateFromStringOfPKs
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempUpdateProcessStateFromStringOfPKs(string vstrListOfPKTempUpdate, GalneRen.Payroll.Enums.SyncProcessState venmenmValue)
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
                strSQLStatement = "spxUpdateTempUpdateProcessStateFromStringOfPKs";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strListOfPKTempUpdate", SqlDbType.VarChar).Value = vstrListOfPKTempUpdate;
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
            return blnSuccessful;
        } //UpdateTempUpdateProcessStateFromStringOfPKs()
    }
}
