using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    public partial class clsDALPay
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs the database function fnsPayGetEndOfTaxMonth
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEndOfTaxMonth(int vintTaxWM, bool vblnNextTaxYear, ref DateTime rdtmEndOfTaxMonth)
        {
            bool blnSuccessful = true;
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.Text;
                cmd.CommandText = "SELECT dbo.fnsPayGetEndOfTaxMonth(@intTaxWM, @blnNextTaxYear)";
                cmd.Parameters.Add("@intTaxWM", SqlDbType.Int).Value = vintTaxWM;
                cmd.Parameters.Add("@blnNextTaxYear", SqlDbType.Bit).Value = vblnNextTaxYear;
                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rdtmEndOfTaxMonth = Convert.ToDateTime(objResult);
                }
                else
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
        } //SelectEndOfTaxMonth()
    }
}
