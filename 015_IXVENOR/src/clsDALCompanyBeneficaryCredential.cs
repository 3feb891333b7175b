using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyBeneficaryCredential table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyBeneficaryCredential
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a CompanyBeneficaryCredential record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialRow vdrCompanyBeneficaryCredential, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALCompanyBeneficaryCredentialParameter objclsDALCompanyBeneficaryCredentialParameter = new clsDALCompanyBeneficaryCredentialParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyBeneficaryCredential";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyBeneficaryCredentialParameter.SetParameter(ref cmd, vdrCompanyBeneficaryCredential, clsEnum.enmSQLOperation.Insert);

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
