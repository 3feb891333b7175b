using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PayBenefitInKind table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPayBenefitInKind
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectLatestPayBenefitInKindRowForEmployeeAndBenefitInKindType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectLatestPayBenefitInKindRowForEmployeeAndBenefitInKindType(int vintFKEmployeeBenefitInKind, int vintValue, ref IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindDataTable rdtPayBenefitInKind)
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
                strSQLStatement = "spxSelectLatestPayBenefitInKindRowForEmployeeAndBenefitInKindType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployeeBenefitInKind", SqlDbType.Int).Value = vintFKEmployeeBenefitInKind;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPayBenefitInKind.Load(cmd.ExecuteReader());

                if (rdtPayBenefitInKind.Rows.Count == 0)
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
        } //SelectLatestPayBenefitInKindRowForEmployeeAndBenefitInKindType()
        //------------------------------------------------------------------------
        // <summary>
        // Update a PayBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindRow vdrPayBenefitInKind)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPayBenefitInKindParameter objclsDALPayBenefitInKindParameter = new clsDALPayBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePayBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALPayBenefitInKindParameter.SetParameter(ref cmd, vdrPayBenefitInKind, clsEnum.enmSQLOperation.Update);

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
        // Insert a PayBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindRow vdrPayBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPayBenefitInKindParameter objclsDALPayBenefitInKindParameter = new clsDALPayBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPayBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALPayBenefitInKindParameter.SetParameter(ref cmd, vdrPayBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
