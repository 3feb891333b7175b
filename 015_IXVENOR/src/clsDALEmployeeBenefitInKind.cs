using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeeBenefitInKind table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeeBenefitInKind
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a EmployeeBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindRow vdrEmployeeBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeBenefitInKindParameter objclsDALEmployeeBenefitInKindParameter = new clsDALEmployeeBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
        // Runs spSelectByFKForEmployeeBenefitInKindByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable rdtEmployeeBenefitInKind)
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
                strSQLStatement = "spSelectByFKForEmployeeBenefitInKindByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtEmployeeBenefitInKind.Rows.Count == 0)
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
    }
}
