using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AEContact table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAEContact
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAEContactByAEContactPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAEContactPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAEContact.tblAEContactDataTable rdtAEContact)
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
                strSQLStatement = "spSelectByFKForAEContactByAEContactPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEContact.Load(cmd.ExecuteReader());

                if (rdtAEContact.Rows.Count == 0)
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
        } //SelectByFKAEContactPreviousYear()
    }
}
