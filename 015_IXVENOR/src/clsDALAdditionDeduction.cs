using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AdditionDeduction table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAdditionDeduction
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one AdditionDeduction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelect1AdditionDeduction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        // Select one AdditionDeduction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.AdditionDeduction> rlsAdditionDeduction)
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
                strSQLStatement = "spSelect1AdditionDeduction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAdditionDeduction);

                if (rlsAdditionDeduction.Count == 0)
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
        // Select all AdditionDeduction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectAllAdditionDeduction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        // Select all AdditionDeduction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.AdditionDeduction> rlsAdditionDeduction)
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
                strSQLStatement = "spSelectAllAdditionDeduction";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAdditionDeduction);

                if (rlsAdditionDeduction.Count == 0)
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
        // Delete one AdditionDeduction record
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
                strSQLStatement = "spDelete1AdditionDeduction";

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
        // Delete all AdditionDeduction records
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
                strSQLStatement = "spDeleteAllAdditionDeduction";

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
        // Insert a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vdrAdditionDeduction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vobjAdditionDeduction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vdrAdditionDeduction, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AdditionDeduction vobjAdditionDeduction, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vobjAdditionDeduction, clsEnum.enmSQLOperation.Insert);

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
        // Update a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vdrAdditionDeduction, clsEnum.enmSQLOperation.Update);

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
        // Update a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AdditionDeduction vobjAdditionDeduction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vobjAdditionDeduction, clsEnum.enmSQLOperation.Update);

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
        // Update a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow vdrAdditionDeduction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vdrAdditionDeduction, clsEnum.enmSQLOperation.Update);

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
        // Update a AdditionDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AdditionDeduction vobjAdditionDeduction, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAdditionDeductionParameter objclsDALAdditionDeductionParameter = new clsDALAdditionDeductionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALAdditionDeductionParameter.SetParameter(ref cmd, vobjAdditionDeduction, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAdditionDeductionByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByFKForAdditionDeductionByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        // Runs spSelectByFKForAdditionDeductionByGeneralLedger
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKGeneralLedger(int vintFK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByFKForAdditionDeductionByGeneralLedger";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectByFKGeneralLedger()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAdditionDeductionByDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByFKForAdditionDeductionByDepartment";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAdditionDeductionByAdditionDeductionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAdditionDeductionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByFKForAdditionDeductionByAdditionDeductionPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectByFKAdditionDeductionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForAdditionDeductionByPortalRowStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalRowStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByEnumForAdditionDeductionByPortalRowStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        // Runs spSelectByEnumForAdditionDeductionByPaymentType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPaymentType(int vintValue, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spSelectByEnumForAdditionDeductionByPaymentType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectByEnumPaymentType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByWPKAdditionDeduction
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKAdditionDeduction(int vintWPK, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spxSelectByWPKAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectByWPKAdditionDeduction()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAdditionDeductionByCompany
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
                strSQLStatement = "spDeleteByFKForAdditionDeductionByCompany";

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
        // Runs spDeleteByFKForAdditionDeductionByGeneralLedger
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKGeneralLedger(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAdditionDeductionByGeneralLedger";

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
        } //DeleteByFKGeneralLedger()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAdditionDeductionByDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKDepartment(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAdditionDeductionByDepartment";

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
        } //DeleteByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAdditionDeductionByAdditionDeductionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAdditionDeductionPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAdditionDeductionByAdditionDeductionPreviousYear";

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
        } //DeleteByFKAdditionDeductionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAdditionDeductionByPaymentTypeAndCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAdditionDeductionByPaymentTypeAndCompany(int vintFKCompany, GalneRen.Payroll.Enums.PaymentType venmPaymentType, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spxSelectAdditionDeductionByPaymentTypeAndCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngPaymentType", SqlDbType.Int).Value = (int)venmPaymentType;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectAdditionDeductionByPaymentTypeAndCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAdditionDeductionByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAdditionDeductionByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable rdtAdditionDeduction)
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
                strSQLStatement = "spxSelectAdditionDeductionByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtAdditionDeduction.Rows.Count == 0)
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
        } //SelectAdditionDeductionByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into AdditionDeduction objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.AdditionDeduction> rlsAdditionDeduction)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAdditionDeduction = rcmd.ExecuteReader();
                while (dtrAdditionDeduction.Read())
                {
                    IXVENOR.Lists.Table.AdditionDeduction myAdditionDeduction = new IXVENOR.Lists.Table.AdditionDeduction();
                    myAdditionDeduction.lngPKAdditionDeduction = (int)dtrAdditionDeduction["lngPKAdditionDeduction"];
                    myAdditionDeduction.lngFKCompany = (int)dtrAdditionDeduction["lngFKCompany"];
                    myAdditionDeduction.lngFKGeneralLedger = (int)dtrAdditionDeduction["lngFKGeneralLedger"];
                    myAdditionDeduction.strDescription = dtrAdditionDeduction["strDescription"].ToString();
                    myAdditionDeduction.strShortDesc = dtrAdditionDeduction["strShortDesc"].ToString();
                    myAdditionDeduction.blnAddition = (bool)dtrAdditionDeduction["blnAddition"];
                    myAdditionDeduction.blnTax = (bool)dtrAdditionDeduction["blnTax"];
                    myAdditionDeduction.blnNIC = (bool)dtrAdditionDeduction["blnNIC"];
                    myAdditionDeduction.blnPension = (bool)dtrAdditionDeduction["blnPension"];
                    myAdditionDeduction.blnHoliday = (bool)dtrAdditionDeduction["blnHoliday"];
                    myAdditionDeduction.blnGrossUp = (bool)dtrAdditionDeduction["blnGrossUp"];
                    myAdditionDeduction.dblMultiplier = (double)dtrAdditionDeduction["dblMultiplier"];
                    myAdditionDeduction.dblOptionalRate = (double)dtrAdditionDeduction["dblOptionalRate"];
                    myAdditionDeduction.blnReducingBalance = (bool)dtrAdditionDeduction["blnReducingBalance"];
                    myAdditionDeduction.blnCarryForwardDeficit = (bool)dtrAdditionDeduction["blnCarryForwardDeficit"];
                    myAdditionDeduction.blnModifiable = (bool)dtrAdditionDeduction["blnModifiable"];
                    myAdditionDeduction.blnDisplay = (bool)dtrAdditionDeduction["blnDisplay"];
                    myAdditionDeduction.lngPayslipPriority = (int)dtrAdditionDeduction["lngPayslipPriority"];
                    myAdditionDeduction.dtmLockedDate = (DateTime)dtrAdditionDeduction["dtmLockedDate"];
                    myAdditionDeduction.strLockedBy = dtrAdditionDeduction["strLockedBy"].ToString();
                    myAdditionDeduction.dtmCreationDate = (DateTime)dtrAdditionDeduction["dtmCreationDate"];
                    myAdditionDeduction.dtmModificationDate = (DateTime)dtrAdditionDeduction["dtmModificationDate"];
                    myAdditionDeduction.blnBACSDeduction = (bool)dtrAdditionDeduction["blnBACSDeduction"];
                    myAdditionDeduction.blnHolidayCredits = (bool)dtrAdditionDeduction["blnHolidayCredits"];
                    myAdditionDeduction.blnHolidayPay = (bool)dtrAdditionDeduction["blnHolidayPay"];
                    myAdditionDeduction.blnCISDedn = (bool)dtrAdditionDeduction["blnCISDedn"];
                    myAdditionDeduction.lngFKDepartment = (int)dtrAdditionDeduction["lngFKDepartment"];
                    myAdditionDeduction.blnUmbrellaExp = (bool)dtrAdditionDeduction["blnUmbrellaExp"];
                    myAdditionDeduction.blnVar = (bool)dtrAdditionDeduction["blnVar"];
                    myAdditionDeduction.blnAttachableEarnings = (bool)dtrAdditionDeduction["blnAttachableEarnings"];
                    myAdditionDeduction.blnQualifyingEarnings = (bool)dtrAdditionDeduction["blnQualifyingEarnings"];
                    myAdditionDeduction.blnSalaryExchange = (bool)dtrAdditionDeduction["blnSalaryExchange"];
                    myAdditionDeduction.lngWPKAdditionDeduction = (int)dtrAdditionDeduction["lngWPKAdditionDeduction"];
                    myAdditionDeduction.lngenmPortalRowStatus = (int)dtrAdditionDeduction["lngenmPortalRowStatus"];
                    myAdditionDeduction.lngenmPaymentType = (int)dtrAdditionDeduction["lngenmPaymentType"];
                    myAdditionDeduction.lngFKAdditionDeductionPreviousYear = (int)dtrAdditionDeduction["lngFKAdditionDeductionPreviousYear"];
                    myAdditionDeduction.strID = dtrAdditionDeduction["strID"].ToString();

                    rlsAdditionDeduction.Add(myAdditionDeduction);
                }
                dtrAdditionDeduction.Close();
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
