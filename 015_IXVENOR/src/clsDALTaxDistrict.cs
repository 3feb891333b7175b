using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the TaxDistrict table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTaxDistrict
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectWherestrTaxDistrictEquals
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectWherestrTaxDistrictEquals(string vstrTaxDistrict, ref IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictDataTable rdtTaxDistrict)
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
                strSQLStatement = "spxSelectWherestrTaxDistrictEquals";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strTaxDistrict", SqlDbType.VarChar).Value = vstrTaxDistrict;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTaxDistrict.Load(cmd.ExecuteReader());

                if (rdtTaxDistrict.Rows.Count == 0)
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
        } //SelectWherestrTaxDistrictEquals()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForTaxDistrictByTaxDistrictPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKTaxDistrictPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictDataTable rdtTaxDistrict)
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
                strSQLStatement = "spSelectByFKForTaxDistrictByTaxDistrictPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTaxDistrict.Load(cmd.ExecuteReader());

                if (rdtTaxDistrict.Rows.Count == 0)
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
        } //SelectByFKTaxDistrictPreviousYear()
    }
}
