using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionFundtoCredential table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionFundtoCredential
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PensionFundtoCredential record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialRow vdrPensionFundtoCredential, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPensionFundtoCredentialParameter objclsDALPensionFundtoCredentialParameter = new clsDALPensionFundtoCredentialParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPensionFundtoCredential";

                cmd.CommandText = strSQLStatement;
                objclsDALPensionFundtoCredentialParameter.SetParameter(ref cmd, vdrPensionFundtoCredential, clsEnum.enmSQLOperation.Insert);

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
