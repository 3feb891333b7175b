/*
 * Loads pension submission export rows into a list. SelectRows gets a connection string from
 * clsConnection, opens a SQL connection and sets up the spxSelectPensionSubmissionExport stored
 * procedure with company, period range and pay-frequency parameters. It hands the command to
 * PopulateList, which reads each result row into a new PensionSubmissionExport and appends it to
 * the caller's list. Both methods rethrow any exception, so a false return from SelectRows only
 * means the list ended up empty.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace IXVENOR
{ 
    public class clsPensionSubmissionExport
    {
        /// <summary>
        /// Expects rcmd to already have an open connection. It runs the command once and appends
        /// rows to rlsPensionSubmissionExport without clearing it, so earlier entries stay in
        /// front. It returns true whenever reading finishes, even when no row came back.
        /// </summary>
        public Boolean PopulateList(ref SqlCommand rcmd, ref List<Lists.StoredProcedure.PensionSubmissionExport> rlsPensionSubmissionExport)
        {

            Boolean blnFound = true;

            try
            {
                SqlDataReader dr;
                dr = rcmd.ExecuteReader();

                while(dr.Read())
                {
                    Lists.StoredProcedure.PensionSubmissionExport pensionSubmission = new Lists.StoredProcedure.PensionSubmissionExport();
                    // The direct casts unbox column values as they are, so a DBNull, or a column
                    // of another type such as a decimal for a double field, throws
                    // InvalidCastException. Rows already added stay in the list when that happens.
                    pensionSubmission.lngPayWM = (int)dr["lngPayWM"];
                    pensionSubmission.lngTaxWM = (int)dr["lngTaxWM"];
                    pensionSubmission.dblPensionablePay = (double)dr["dblPensionablePay"];
                    // String columns go through ToString, so a DBNull there becomes an empty
                    // string, not an error.
                    pensionSubmission.strPayFrequency = dr["strPayFrequency"].ToString();
                    pensionSubmission.strSurname = dr["strSurname"].ToString();
                    pensionSubmission.strForenames = dr["strForenames"].ToString();
                    pensionSubmission.strStaffNo = dr["strStaffNo"].ToString();
                    pensionSubmission.strCompanyName = dr["strCompanyName"].ToString();
                    pensionSubmission.strClientNumber = dr["strClientNumber"].ToString();
                    pensionSubmission.dtmUpdateContributionSubmissionsSent = (DateTime)dr["dtmUpdateContributionSubmissionsSent"];
                    pensionSubmission.dblMPEE = (double)dr["dblMPEE"];
                    pensionSubmission.dblMPER = (double)dr["dblMPER"];
                    pensionSubmission.blnEmployeeCalcBetweenAELowerAndUpper = (Boolean)dr["blnEmployeeCalcBetweenAELowerAndUpper"];
                    pensionSubmission.blnUsePensionProviderAPI = (Boolean)dr["blnUsePensionProviderAPI"];
                    pensionSubmission.lngPKCompany = (int)dr["lngPKCompany"];
                    pensionSubmission.dtmPensionSyncDateSubmitted = (DateTime)dr["dtmPensionSyncDateSubmitted"];
                    pensionSubmission.dtmNestApprovedForPayment = (DateTime)dr["dtmNestApprovedForPayment"];
                    pensionSubmission.lngNoWksPay = (int)dr["lngNoWksPay"];
                    pensionSubmission.blnSortByCurrentTaxPeriod = (Boolean)dr["blnSortByCurrentTaxPeriod"];
                    pensionSubmission.blnSortByStaffName = (Boolean)dr["blnSortByStaffName"];
                    pensionSubmission.blnSortByStaffNumber = (Boolean)dr["blnSortByStaffNumber"];
                    pensionSubmission.strSchemeRef = dr["strSchemeRef"].ToString();
                    pensionSubmission.strBeneficiary = dr["strBeneficiary"].ToString();
                    pensionSubmission.lngenmNestContributionsStatus = (int)dr["lngenmNestContributionsStatus"];
                    pensionSubmission.lngenmNestApproveforPaymentStatus = (int)dr["lngenmNestApproveforPaymentStatus"];
                    pensionSubmission.strPensionSyncStatus = dr["strPensionSyncStatus"].ToString();
                    pensionSubmission.dblQualifyingEarnings = (double)dr["dblQualifyingEarnings"];
                    // Each row gets its own new object, so list entries never share state.
                    rlsPensionSubmissionExport.Add(pensionSubmission);
                }
            }
            catch (SqlException sqlex)
            {
                blnFound = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnFound = false;
                throw ex;
            }

            return blnFound;
        }

        public Boolean SelectRows(string strPKCompany, int intStartPeriod, int intEndPeriod, int lngFKLUPayFrequency, ref List<Lists.StoredProcedure.PensionSubmissionExport> rlsPensionSubmissionExport)
        {
            Boolean blnFound = true;

            String PKMetaData = "";
            String connString = "";

            try
            {
                clsConnection objConn = new clsConnection();
                // GetConnectionString either returns true or throws, so blnFound is true here
                // whenever execution continues.
                blnFound = objConn.GetConnectionString(ref connString);
                using (SqlConnection newConn = new SqlConnection(connString))
                {

                SqlCommand comm = new SqlCommand();
                comm.CommandType = CommandType.StoredProcedure;
                PKMetaData = "spxSelectPensionSubmissionExport";

                comm.CommandText = PKMetaData;

                // The company key goes to the procedure as a VarChar string, while both periods
                // and the pay frequency go as Int.
                comm.Parameters.Add("@strPKCompany", SqlDbType.VarChar).Value = strPKCompany;
                comm.Parameters.Add("@intStartPeriod", SqlDbType.Int).Value = intStartPeriod;
                comm.Parameters.Add("@intEndPeriod", SqlDbType.Int).Value = intEndPeriod;
                comm.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = lngFKLUPayFrequency;

                // The connection must be attached and opened before PopulateList, because
                // ExecuteReader needs an open connection.
                comm.Connection = newConn;
                newConn.Open();

                PopulateList(ref comm, ref rlsPensionSubmissionExport);

                // The count covers the whole list, so if the caller passed a list that already
                // held entries, an empty result still returns true.
                if (rlsPensionSubmissionExport.Count == 0)
                {
                    blnFound = false;
                }

                newConn.Close();
                }

            }
            catch (SqlException sqlex)
            {
                blnFound = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnFound = false;
                throw ex;
            }

            return blnFound;
        }
    }
}
