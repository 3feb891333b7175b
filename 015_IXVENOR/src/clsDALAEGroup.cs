using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AEGroup table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAEGroup
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one AEGroup record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelect1AEGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        // Select one AEGroup record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.AEGroup> rlsAEGroup)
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
                strSQLStatement = "spSelect1AEGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAEGroup);

                if (rlsAEGroup.Count == 0)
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
        // Select all AEGroup records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelectAllAEGroup";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        // Select all AEGroup records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.AEGroup> rlsAEGroup)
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
                strSQLStatement = "spSelectAllAEGroup";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAEGroup);

                if (rlsAEGroup.Count == 0)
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
        // Delete one AEGroup record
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
                strSQLStatement = "spDelete1AEGroup";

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
        // Delete all AEGroup records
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
                strSQLStatement = "spDeleteAllAEGroup";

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
        // Insert a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vdrAEGroup, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vobjAEGroup, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vdrAEGroup, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vobjAEGroup, clsEnum.enmSQLOperation.Insert);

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
        // Update a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vdrAEGroup, clsEnum.enmSQLOperation.Update);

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
        // Update a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vobjAEGroup, clsEnum.enmSQLOperation.Update);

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
        // Update a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vdrAEGroup, clsEnum.enmSQLOperation.Update);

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
        // Update a AEGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AEGroup vobjAEGroup, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAEGroupParameter objclsDALAEGroupParameter = new clsDALAEGroupParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAEGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALAEGroupParameter.SetParameter(ref cmd, vobjAEGroup, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAEGroupByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelectByFKForAEGroupByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        // Runs spSelectByFKForAEGroupByAEGroupPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAEGroupPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelectByFKForAEGroupByAEGroupPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectByFKAEGroupPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForAEGroupByPortalRowStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalRowStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelectByEnumForAEGroupByPortalRowStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        // Runs spSelectByEnumForAEGroupByPortalStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spSelectByEnumForAEGroupByPortalStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectByEnumPortalStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByWPKAEGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKAEGroup(int vintWPK, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spxSelectByWPKAEGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectByWPKAEGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAEGroupByCompany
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
                strSQLStatement = "spDeleteByFKForAEGroupByCompany";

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
        // Runs spDeleteByFKForAEGroupByAEGroupPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAEGroupPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAEGroupByAEGroupPreviousYear";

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
        } //DeleteByFKAEGroupPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAEGroupNoneRecordByFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectNoneRecordByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spxSelectAEGroupNoneRecordByFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectNoneRecordByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAEGroupByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAEGroupByEmployee(int vintFKEmployee, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spxSelectAEGroupByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectAEGroupByEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAEGroupByNameForCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAEGroupByNameForCompany(int vintFKCompany, string vstrAEGroup, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spxSelectAEGroupByNameForCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@strAEGroup", SqlDbType.VarChar).Value = vstrAEGroup;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectAEGroupByNameForCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAEGroupByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAEGroupByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable rdtAEGroup)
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
                strSQLStatement = "spxSelectAEGroupByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEGroup.Load(cmd.ExecuteReader());

                if (rdtAEGroup.Rows.Count == 0)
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
        } //SelectAEGroupByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into AEGroup objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.AEGroup> rlsAEGroup)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAEGroup = rcmd.ExecuteReader();
                while (dtrAEGroup.Read())
                {
                    IXVENOR.Lists.Table.AEGroup myAEGroup = new IXVENOR.Lists.Table.AEGroup();
                    myAEGroup.lngPKAEGroup = (int)dtrAEGroup["lngPKAEGroup"];
                    myAEGroup.strAEGroup = dtrAEGroup["strAEGroup"].ToString();
                    myAEGroup.lngFKCompany = (int)dtrAEGroup["lngFKCompany"];
                    myAEGroup.strNestGroupReference = dtrAEGroup["strNestGroupReference"].ToString();
                    myAEGroup.lngenmPortalRowStatus = (int)dtrAEGroup["lngenmPortalRowStatus"];
                    myAEGroup.lngWPKAEGroup = (int)dtrAEGroup["lngWPKAEGroup"];
                    myAEGroup.lngFKAEGroupPreviousYear = (int)dtrAEGroup["lngFKAEGroupPreviousYear"];
                    myAEGroup.lngenmPortalStatus = (int)dtrAEGroup["lngenmPortalStatus"];
                    myAEGroup.strID = dtrAEGroup["strID"].ToString();

                    rlsAEGroup.Add(myAEGroup);
                }
                dtrAEGroup.Close();
            }
            catch (SqlException)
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
