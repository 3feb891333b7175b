using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyFourWeek table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyFourWeek
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForCompanyFourWeekByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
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
                strSQLStatement = "spSelectByFKForCompanyFourWeekByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyFourWeek.Load(cmd.ExecuteReader());

                if (rdtCompanyFourWeek.Rows.Count == 0)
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
        // Runs spxSelectCompanyFourWeekByCompanyWeekNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompanyFourWeekByCompanyWeekNumber(int vintFKCompany, int vintWeekNumber, ref IXVENOR.Datasets.Standard.dstCompanyFourWeek.tblCompanyFourWeekDataTable rdtCompanyFourWeek)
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
                strSQLStatement = "spxSelectCompanyFourWeekByCompanyWeekNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngWeekNumber", SqlDbType.Int).Value = vintWeekNumber;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyFourWeek.Load(cmd.ExecuteReader());

                if (rdtCompanyFourWeek.Rows.Count == 0)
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
        } //SelectCompanyFourWeekByCompanyWeekNumber()
    }
}
