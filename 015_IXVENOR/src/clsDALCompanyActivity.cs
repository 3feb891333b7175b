using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyActivity table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyActivity
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a CompanyActivity record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyActivity.tblCompanyActivityRow vdrCompanyActivity, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALCompanyActivityParameter objclsDALCompanyActivityParameter = new clsDALCompanyActivityParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyActivity";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyActivityParameter.SetParameter(ref cmd, vdrCompanyActivity, clsEnum.enmSQLOperation.Insert);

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
