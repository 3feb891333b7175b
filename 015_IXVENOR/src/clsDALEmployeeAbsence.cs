using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeeAbsence table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeeAbsence
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a EmployeeAbsence record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeAbsenceParameter objclsDALEmployeeAbsenceParameter = new clsDALEmployeeAbsenceParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeAbsence";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeAbsenceParameter.SetParameter(ref cmd, vdrEmployeeAbsence, clsEnum.enmSQLOperation.Insert);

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
        // Select one EmployeeAbsence record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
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
                strSQLStatement = "spSelect1EmployeeAbsence";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAbsence.Load(cmd.ExecuteReader());

                if (rdtEmployeeAbsence.Rows.Count == 0)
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
        // Runs spSelectByFKForEmployeeAbsenceByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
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
                strSQLStatement = "spSelectByFKForEmployeeAbsenceByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAbsence.Load(cmd.ExecuteReader());

                if (rdtEmployeeAbsence.Rows.Count == 0)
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
        // Update a EmployeeAbsence record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow vdrEmployeeAbsence)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeAbsenceParameter objclsDALEmployeeAbsenceParameter = new clsDALEmployeeAbsenceParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployeeAbsence";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeAbsenceParameter.SetParameter(ref cmd, vdrEmployeeAbsence, clsEnum.enmSQLOperation.Update);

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
        // Runs spxSelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType(int vintFKEmployee, GalneRen.Payroll.Enums.AbsenceType venmenmAbsenceType, System.DateTime vdtmStartDate, System.DateTime vdtmEndDate, ref IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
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
                strSQLStatement = "spxSelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@lngenmAbsenceType", SqlDbType.Int).Value = (int)venmenmAbsenceType;
                cmd.Parameters.Add("@dtmStartDate", SqlDbType.DateTime).Value = vdtmStartDate;
                cmd.Parameters.Add("@dtmEndDate", SqlDbType.DateTime).Value = vdtmEndDate;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAbsence.Load(cmd.ExecuteReader());

                if (rdtEmployeeAbsence.Rows.Count == 0)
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
        } //SelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeAbsenceERPensionByEmployeeAndDate
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeAbsenceERPensionByEmployeeAndDate(int vintFKEmployee, System.DateTime vdtmDate, ref IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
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
                strSQLStatement = "spxSelectEmployeeAbsenceERPensionByEmployeeAndDate";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@dtmDate", SqlDbType.DateTime).Value = vdtmDate;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAbsence.Load(cmd.ExecuteReader());

                if (rdtEmployeeAbsence.Rows.Count == 0)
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
        } //SelectEmployeeAbsenceERPensionByEmployeeAndDate()
        //------------------------------------------------------------------------
        // <summary>
        // Delete one EmployeeAbsence record
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRow(int vintPKEmployeeAbsence)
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
                strSQLStatement = "spDelete1EmployeeAbsence";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPKEmployeeAbsence;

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
    }
}
