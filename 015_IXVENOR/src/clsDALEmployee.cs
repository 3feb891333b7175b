using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Employee table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployee
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one Employee record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelect1Employee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        // Runs spxSelectByWPKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKEmployee(int vintWPK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spxSelectByWPKEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectByWPKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeeByCompanyFilterActiveEmployees
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompanyFilterActiveEmployees(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByCompanyFilterActiveEmployees";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectByFKCompanyFilterActiveEmployees()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Employee record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow vdrEmployee, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeParameter objclsDALEmployeeParameter = new clsDALEmployeeParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployee";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeParameter.SetParameter(ref cmd, vdrEmployee, clsEnum.enmSQLOperation.Insert);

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
        // Update a Employee record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow vdrEmployee)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEmployeeParameter objclsDALEmployeeParameter = new clsDALEmployeeParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEmployee";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeParameter.SetParameter(ref cmd, vdrEmployee, clsEnum.enmSQLOperation.Update);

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
        // Runs spxSelectEmployeesForEmailP45ByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeesForEmailP45ByCompany(int vintFKCompany, bool vblnAlreadySent, int vintFKLUPayFrequnecy, int vintTaxWM, ref IXVENOR.Datasets.Extended.dstxEmployeesForEmailP45ByCompany.spxSelectEmployeesForEmailP45ByCompanyDataTable rdtSelectEmployeesForEmailP45ByCompany)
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
                strSQLStatement = "spxSelectEmployeesForEmailP45ByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@blnAlreadySent", SqlDbType.Bit).Value = vblnAlreadySent;
                cmd.Parameters.Add("@lngFKLUPayFrequnecy", SqlDbType.Int).Value = vintFKLUPayFrequnecy;
                cmd.Parameters.Add("@lngTaxWM", SqlDbType.Int).Value = vintTaxWM;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectEmployeesForEmailP45ByCompany.Load(cmd.ExecuteReader());

                if (rdtSelectEmployeesForEmailP45ByCompany.Rows.Count == 0)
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
        } //SelectEmployeesForEmailP45ByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeeByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spxSelectEmployeeByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectEmployeeByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxEmployeeDoesIRPRNumberAlreadyExistByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool DoesIRPRNumberAlreadyExistByCompany(int vintFKCompany, int vintFKEmployee, string vstrIRPRNumber)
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
                strSQLStatement = "spxEmployeeDoesIRPRNumberAlreadyExistByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@strIRPRNumber", SqlDbType.VarChar).Value = vstrIRPRNumber;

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
        } //DoesIRPRNumberAlreadyExistByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeesNotOnLastPeriodBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeesNotOnLastPeriodBySection(string vstrPKSection, ref IXVENOR.Datasets.Extended.dstxSelectEmployeesNotOnLastPeriodBySection.spxSelectEmployeesNotOnLastPeriodBySectionDataTable rdtSelectEmployeesNotOnLastPeriodBySection)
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
                strSQLStatement = "spxSelectEmployeesNotOnLastPeriodBySection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strPKSection", SqlDbType.VarChar).Value = vstrPKSection;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectEmployeesNotOnLastPeriodBySection.Load(cmd.ExecuteReader());

                if (rdtSelectEmployeesNotOnLastPeriodBySection.Rows.Count == 0)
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
        } //SelectEmployeesNotOnLastPeriodBySection()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeeLeaversInPayPeriodByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectLeaversInPayPeriodByCompany(int vintFKCompany, int vintTaxPeriod, int vintFKLUPayFrequency, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spxSelectEmployeeLeaversInPayPeriodByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngTaxPeriod", SqlDbType.Int).Value = vintTaxPeriod;
                cmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vintFKLUPayFrequency;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectLeaversInPayPeriodByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeeByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        // Runs spSelectByFKForEmployeeByDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByDivision";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeeByDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByDepartment";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        // Runs spSelectByFKForEmployeeByLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByLocation";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeeByPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable rdtEmployee)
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
                strSQLStatement = "spSelectByFKForEmployeeByPayrollGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployee.Load(cmd.ExecuteReader());

                if (rdtEmployee.Rows.Count == 0)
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
        } //SelectByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmployeesWithoutPassword
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmployeesWithoutPassword(ref IXVENOR.Datasets.Extended.dstxEmployeesWithoutPassword.spxSelectEmployeesWithoutPasswordDataTable rdtSelectEmployeesWithoutPassword)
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
                strSQLStatement = "spxSelectEmployeesWithoutPassword";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectEmployeesWithoutPassword.Load(cmd.ExecuteReader());

                if (rdtSelectEmployeesWithoutPassword.Rows.Count == 0)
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
        } //SelectEmployeesWithoutPassword()
    }
}
