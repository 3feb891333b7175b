using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the GenderPayGap table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALGenderPayGap
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectRowsGenderPayGapEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsGenderPayGapEmployee(ref List<IXVENOR.Lists.StoredProcedure.GenderPayGapEmployee> rlsGenderPayGapEmployee, int vintPKCompany, System.DateTime vdtmLastDayInTaxYear)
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
                strSQLStatement = "spxSelectRowsGenderPayGapEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@dtmLastDayInTaxYear", SqlDbType.DateTime).Value = vdtmLastDayInTaxYear;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsGenderPayGapEmployee);

                if (rlsGenderPayGapEmployee.Count == 0)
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
        } //SelectRowsGenderPayGapEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into GenderPayGapEmployee objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.StoredProcedure.GenderPayGapEmployee> rlsGenderPayGapEmployee)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrGenderPayGapEmployee = rcmd.ExecuteReader();
                while (dtrGenderPayGapEmployee.Read())
                {
                    IXVENOR.Lists.StoredProcedure.GenderPayGapEmployee myGenderPayGapEmployee = new IXVENOR.Lists.StoredProcedure.GenderPayGapEmployee();
                    myGenderPayGapEmployee.strForenames = dtrGenderPayGapEmployee["strForenames"].ToString();
                    myGenderPayGapEmployee.strSurname = dtrGenderPayGapEmployee["strSurname"].ToString();
                    myGenderPayGapEmployee.strStaffNo = dtrGenderPayGapEmployee["strStaffNo"].ToString();
                    myGenderPayGapEmployee.lngPKEmployee = (int)dtrGenderPayGapEmployee["lngPKEmployee"];
                    myGenderPayGapEmployee.lngFKCompany = (int)dtrGenderPayGapEmployee["lngFKCompany"];
                    myGenderPayGapEmployee.lngTaxWM = (int)dtrGenderPayGapEmployee["lngTaxWM"];
                    myGenderPayGapEmployee.dtmPayDate = (DateTime)dtrGenderPayGapEmployee["dtmPayDate"];
                    myGenderPayGapEmployee.dblSMP = (double)dtrGenderPayGapEmployee["dblSMP"];
                    myGenderPayGapEmployee.dblSSP = (double)dtrGenderPayGapEmployee["dblSSP"];
                    myGenderPayGapEmployee.dblSPP = (double)dtrGenderPayGapEmployee["dblSPP"];
                    myGenderPayGapEmployee.dblSAP = (double)dtrGenderPayGapEmployee["dblSAP"];
                    myGenderPayGapEmployee.lngGender = (int)dtrGenderPayGapEmployee["lngGender"];
                    myGenderPayGapEmployee.lngPKPay = (int)dtrGenderPayGapEmployee["lngPKPay"];
                    myGenderPayGapEmployee.dblAmount = (double)dtrGenderPayGapEmployee["dblAmount"];
                    myGenderPayGapEmployee.dblRate = (double)dtrGenderPayGapEmployee["dblRate"];
                    myGenderPayGapEmployee.blnHours = (bool)dtrGenderPayGapEmployee["blnHours"];
                    myGenderPayGapEmployee.dblNumberOfHours = (double)dtrGenderPayGapEmployee["dblNumberOfHours"];
                    myGenderPayGapEmployee.dblBonus = (double)dtrGenderPayGapEmployee["dblBonus"];
                    myGenderPayGapEmployee.strPayrollStatus = dtrGenderPayGapEmployee["strPayrollStatus"].ToString();
                    myGenderPayGapEmployee.dblBasicHrs = (double)dtrGenderPayGapEmployee["dblBasicHrs"];
                    myGenderPayGapEmployee.dblBasicRate = (double)dtrGenderPayGapEmployee["dblBasicRate"];
                    myGenderPayGapEmployee.dblBasicPay = (double)dtrGenderPayGapEmployee["dblBasicPay"];
                    myGenderPayGapEmployee.lngenmPayRecordPayFrequency = (int)dtrGenderPayGapEmployee["lngenmPayRecordPayFrequency"];
                    myGenderPayGapEmployee.lngenmPayHistoryPayFrequency = (int)dtrGenderPayGapEmployee["lngenmPayHistoryPayFrequency"];
                    myGenderPayGapEmployee.dblPayHistoryForPeriodPayRate = (double)dtrGenderPayGapEmployee["dblPayHistoryForPeriodPayRate"];
                    myGenderPayGapEmployee.dblPayHistoryForPeriodSalary = (double)dtrGenderPayGapEmployee["dblPayHistoryForPeriodSalary"];
                    myGenderPayGapEmployee.dblPayHistoryForPeriodSalaried = (bool)dtrGenderPayGapEmployee["dblPayHistoryForPeriodSalaried"];
                    myGenderPayGapEmployee.dblPayHistoryForPeriodStdHours = (double)dtrGenderPayGapEmployee["dblPayHistoryForPeriodStdHours"];

                    rlsGenderPayGapEmployee.Add(myGenderPayGapEmployee);
                }
                dtrGenderPayGapEmployee.Close();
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
        } //End PopulateList
    }
}
