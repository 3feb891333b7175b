using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PayCarBenefitInKind table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPayCarBenefitInKind
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber(int vintFKEmployee, string vstrRegistrationNumber, ref IXVENOR.Datasets.Standard.dstPayCarBenefitInKind.tblPayCarBenefitInKindDataTable rdtPayCarBenefitInKind)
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
                strSQLStatement = "spxSelectPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@strRegistrationNumber", SqlDbType.VarChar).Value = vstrRegistrationNumber;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPayCarBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtPayCarBenefitInKind.Rows.Count == 0)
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
        } //SelectPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PayCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPayCarBenefitInKind.tblPayCarBenefitInKindRow vdrPayCarBenefitInKind)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPayCarBenefitInKindParameter objclsDALPayCarBenefitInKindParameter = new clsDALPayCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePayCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALPayCarBenefitInKindParameter.SetParameter(ref cmd, vdrPayCarBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Insert a PayCarBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPayCarBenefitInKind.tblPayCarBenefitInKindRow vdrPayCarBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPayCarBenefitInKindParameter objclsDALPayCarBenefitInKindParameter = new clsDALPayCarBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPayCarBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALPayCarBenefitInKindParameter.SetParameter(ref cmd, vdrPayCarBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
    }
}
