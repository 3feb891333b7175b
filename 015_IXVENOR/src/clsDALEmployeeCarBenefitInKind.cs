using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeeCarBenefitInKind table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeeCarBenefitInKind
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one EmployeeCarBenefitInKind record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelect1EmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        // Select one EmployeeCarBenefitInKind record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.EmployeeCarBenefitInKind> rlsEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelect1EmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEmployeeCarBenefitInKind);

                if (rlsEmployeeCarBenefitInKind.Count == 0)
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
        // Select all EmployeeCarBenefitInKind records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectAllEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        // Select all EmployeeCarBenefitInKind records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.EmployeeCarBenefitInKind> rlsEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectAllEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEmployeeCarBenefitInKind);

                if (rlsEmployeeCarBenefitInKind.Count == 0)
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
        // Delete one EmployeeCarBenefitInKind record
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
                strSQLStatement = "spDelete1EmployeeCarBenefitInKind";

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
        // Delete all EmployeeCarBenefitInKind records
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
                strSQLStatement = "spDeleteAllEmployeeCarBenefitInKind";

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
        // Insert a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vobjEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vobjEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
        // Update a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vobjEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindRow vdrEmployeeCarBenefitInKind, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Update a EmployeeCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EmployeeCarBenefitInKind vobjEmployeeCarBenefitInKind, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeCarBenefitInKindParameter objclsDALEmployeeCarBenefitInKindParameter = new clsDALEmployeeCarBenefitInKindParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeeCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeCarBenefitInKindParameter.SetParameter(ref cmd, vobjEmployeeCarBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForEmployeeCarBenefitInKindByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectByFKForEmployeeCarBenefitInKindByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        // Runs spSelectByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployeeCarBenefitInKindPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectByFKEmployeeCarBenefitInKindPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEmployeeCarBenefitInKindByFuelOrPowerType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumFuelOrPowerType(int vintValue, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectByEnumForEmployeeCarBenefitInKindByFuelOrPowerType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectByEnumFuelOrPowerType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEmployeeCarBenefitInKindByFreeFuelStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumFreeFuelStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spSelectByEnumForEmployeeCarBenefitInKindByFreeFuelStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectByEnumFreeFuelStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEmployeeCarBenefitInKindByEmployee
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
                strSQLStatement = "spDeleteByFKForEmployeeCarBenefitInKindByEmployee";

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
        // Runs spDeleteByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKEmployeeCarBenefitInKindPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear";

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
        } //DeleteByFKEmployeeCarBenefitInKindPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spxSelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel(int vintFKEmployee, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind, ref double rdblSumCarAndFuel)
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
                strSQLStatement = "spxSelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                SqlParameter objParamdblSumCarAndFuel = new SqlParameter("@dblSumCarAndFuel", SqlDbType.Float);
                objParamdblSumCarAndFuel.Direction = ParameterDirection.Output;
                cmd.Parameters.Add(objParamdblSumCarAndFuel);

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());
                rdblSumCarAndFuel = Convert.ToDouble(objParamdblSumCarAndFuel.Value);

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber(int vintFKEmployee, string vstrRegistrationNumber, int vintPKEmployeeCarBenefitInKind, ref IXVENOR.Datasets.Standard.dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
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
                strSQLStatement = "spxSelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@strRegistrationNumber", SqlDbType.VarChar).Value = vstrRegistrationNumber;
                cmd.Parameters.Add("@lngPKEmployeeCarBenefitInKind", SqlDbType.Int).Value = vintPKEmployeeCarBenefitInKind;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeCarBenefitInKind.Rows.Count == 0)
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
        } //SelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into EmployeeCarBenefitInKind objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.EmployeeCarBenefitInKind> rlsEmployeeCarBenefitInKind)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrEmployeeCarBenefitInKind = rcmd.ExecuteReader();
                while (dtrEmployeeCarBenefitInKind.Read())
                {
                    IXVENOR.Lists.Table.EmployeeCarBenefitInKind myEmployeeCarBenefitInKind = new IXVENOR.Lists.Table.EmployeeCarBenefitInKind();
                    myEmployeeCarBenefitInKind.lngPKEmployeeCarBenefitInKind = (int)dtrEmployeeCarBenefitInKind["lngPKEmployeeCarBenefitInKind"];
                    myEmployeeCarBenefitInKind.lngFKEmployee = (int)dtrEmployeeCarBenefitInKind["lngFKEmployee"];
                    myEmployeeCarBenefitInKind.strMakeAndModel = dtrEmployeeCarBenefitInKind["strMakeAndModel"].ToString();
                    myEmployeeCarBenefitInKind.strRegistrationNumber = dtrEmployeeCarBenefitInKind["strRegistrationNumber"].ToString();
                    myEmployeeCarBenefitInKind.dtmRegistrationDate = (DateTime)dtrEmployeeCarBenefitInKind["dtmRegistrationDate"];
                    myEmployeeCarBenefitInKind.dblCO2Emissions = (double)dtrEmployeeCarBenefitInKind["dblCO2Emissions"];
                    myEmployeeCarBenefitInKind.blnNoApprovedCO2EmissionsFigure = (bool)dtrEmployeeCarBenefitInKind["blnNoApprovedCO2EmissionsFigure"];
                    myEmployeeCarBenefitInKind.lngEngineSize = (int)dtrEmployeeCarBenefitInKind["lngEngineSize"];
                    myEmployeeCarBenefitInKind.lngenmFuelOrPowerType = (int)dtrEmployeeCarBenefitInKind["lngenmFuelOrPowerType"];
                    myEmployeeCarBenefitInKind.dtmAvailableFrom = (DateTime)dtrEmployeeCarBenefitInKind["dtmAvailableFrom"];
                    myEmployeeCarBenefitInKind.dtmAvailableTo = (DateTime)dtrEmployeeCarBenefitInKind["dtmAvailableTo"];
                    myEmployeeCarBenefitInKind.dblListPrice = (double)dtrEmployeeCarBenefitInKind["dblListPrice"];
                    myEmployeeCarBenefitInKind.dblAccessoriesPrice = (double)dtrEmployeeCarBenefitInKind["dblAccessoriesPrice"];
                    myEmployeeCarBenefitInKind.dblCapitalContributions = (double)dtrEmployeeCarBenefitInKind["dblCapitalContributions"];
                    myEmployeeCarBenefitInKind.dblAmountPaidForPrivateUse = (double)dtrEmployeeCarBenefitInKind["dblAmountPaidForPrivateUse"];
                    myEmployeeCarBenefitInKind.lngenmFreeFuelStatus = (int)dtrEmployeeCarBenefitInKind["lngenmFreeFuelStatus"];
                    myEmployeeCarBenefitInKind.dtmDateFreeFuelProvided = (DateTime)dtrEmployeeCarBenefitInKind["dtmDateFreeFuelProvided"];
                    myEmployeeCarBenefitInKind.dtmDateFreeFuelWithdrawn = (DateTime)dtrEmployeeCarBenefitInKind["dtmDateFreeFuelWithdrawn"];
                    myEmployeeCarBenefitInKind.strCheckSum = dtrEmployeeCarBenefitInKind["strCheckSum"].ToString();
                    myEmployeeCarBenefitInKind.dtmCreated = (DateTime)dtrEmployeeCarBenefitInKind["dtmCreated"];
                    myEmployeeCarBenefitInKind.dtmModified = (DateTime)dtrEmployeeCarBenefitInKind["dtmModified"];
                    myEmployeeCarBenefitInKind.dblCashEquivalentOfCar = (double)dtrEmployeeCarBenefitInKind["dblCashEquivalentOfCar"];
                    myEmployeeCarBenefitInKind.dblCashEquivalentOfFuel = (double)dtrEmployeeCarBenefitInKind["dblCashEquivalentOfFuel"];
                    myEmployeeCarBenefitInKind.blnFreeFuelReinstated = (bool)dtrEmployeeCarBenefitInKind["blnFreeFuelReinstated"];
                    myEmployeeCarBenefitInKind.blnRTIFieldsUpdated = (bool)dtrEmployeeCarBenefitInKind["blnRTIFieldsUpdated"];
                    myEmployeeCarBenefitInKind.lngFKEmployeeCarBenefitInKindPreviousYear = (int)dtrEmployeeCarBenefitInKind["lngFKEmployeeCarBenefitInKindPreviousYear"];

                    rlsEmployeeCarBenefitInKind.Add(myEmployeeCarBenefitInKind);
                }
                dtrEmployeeCarBenefitInKind.Close();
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
