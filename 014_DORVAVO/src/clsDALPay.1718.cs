using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DORVAVO
{
    /// <summary>
    /// The clsDALPay queries of the 2017-18 business layer beside those it shares with IXVENOR: the
    /// selects and deletes by each key and enum column, and the list-object and transaction forms of
    /// insert and update. Each runs the stored procedure of the 2017-18 database.
    /// </summary>
    public partial class clsDALPay
    {
        public bool SelectByFKDepartment(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByDepartment", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKDivision(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByDivision", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKLUNICode(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByLUNICode", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKLUPayFrequency(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByLUPayFrequency", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKLUPaymentMethod(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByLUPaymentMethod", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKLUTaxYear(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByLUTaxYear", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKLocation(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByLocation", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKPayBackProcessFirst(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByPayBackProcessFirst", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKPayBackProcessNext(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByPayBackProcessNext", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKPayBackProcessPrevious(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByPayBackProcessPrevious", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKPayrollGroup(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByPayrollGroup", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByFKRTILog(int vintFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayByRTILog", rdtPay, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }

        public bool SelectByEnumContributionSubmissionMethod(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByContributionSubmissionMethod", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumContributionSubmissionStatus(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByContributionSubmissionStatus", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumInvoiceStatus(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByInvoiceStatus", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumPRPDefinition(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByPRPDefinition", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumPortalRowStatus(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByPortalRowStatus", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumReprocessingCharge(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByReprocessingCharge", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByEnumReprocessingReason(int vintValue, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spSelectByEnumForPayByReprocessingReason", rdtPay, new SqlParameter("@lngenm", SqlDbType.Int) { Value = vintValue });
        }

        public bool SelectByWFKEmployee(long vlngWFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spxSelectPayByWFKEmployee", rdtPay, new SqlParameter("@lngWFK", SqlDbType.BigInt) { Value = vlngWFK });
        }

        public bool SelectByWFKPortalRegistration(long vlngWFK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spxSelectPayByWFKPortalRegistration", rdtPay, new SqlParameter("@lngWFK", SqlDbType.BigInt) { Value = vlngWFK });
        }

        public bool SelectByWPKPay(long vlngWPK, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spxSelectPayByWPKPay", rdtPay, new SqlParameter("@lngWPK", SqlDbType.BigInt) { Value = vlngWPK });
        }

        public bool SelectPayByFKEmployeeAfterTaxPeriod(int vintFKEmployee, int vintFKLUPayFrequency, int vintTaxWM, ref Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            return clsDALProcedure.Fill("spxSelectPayByFKEmployeeAfterTaxPeriod", rdtPay,
                new SqlParameter("@lngFKEmployee", SqlDbType.Int) { Value = vintFKEmployee },
                new SqlParameter("@lngFKLUPayFrequency", SqlDbType.Int) { Value = vintFKLUPayFrequency },
                new SqlParameter("@lngTaxWM", SqlDbType.Int) { Value = vintTaxWM });
        }

        public bool DeleteByFKDepartment(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByDepartment", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKDivision(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByDivision", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKEmployee(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByEmployee", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKLUNICode(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByLUNICode", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKLUPayFrequency(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByLUPayFrequency", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKLUPaymentMethod(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByLUPaymentMethod", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKLUTaxYear(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByLUTaxYear", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKLocation(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByLocation", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKPayBackProcessFirst(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByPayBackProcessFirst", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKPayBackProcessNext(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByPayBackProcessNext", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteByFKPayBackProcessPrevious(int vintFK)
        {
            return (int)clsDALProcedure.Execute("spDeleteByFKForPayByPayBackProcessPrevious", false, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK }) > 0;
        }

        public bool DeleteRow(int vintPK)
        {
            return (int)clsDALProcedure.Execute("spDelete1Pay", false, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK }) > 0;
        }

        public bool DeleteRows()
        {
            return (int)clsDALProcedure.Execute("spDeleteAllPay", false) > 0;
        }

        public bool SelectRows(ref List<Lists.Table.Pay> rlsPay)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("spSelectAllPay", cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                cnn.Open();
                PopulateList(ref cmd, ref rlsPay);
            }
            return rlsPay.Count > 0;
        }

        public bool InsertRow(Lists.Table.Pay vobjPay, ref int rintPKRowJustInserted)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("spInsertPay", cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                new clsDALPayParameter().SetParameter(ref cmd, vobjPay, clsEnum.enmSQLOperation.Insert);
                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            return true;
        }

        public bool InsertRow(Datasets.Standard.dstPay.tblPayRow vdrPay, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            SqlCommand cmd = new SqlCommand("spInsertPay", rcnn, rtrn);
            cmd.CommandType = CommandType.StoredProcedure;
            new clsDALPayParameter().SetParameter(ref cmd, vdrPay, clsEnum.enmSQLOperation.Insert);
            rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            return true;
        }

        public bool InsertRow(Lists.Table.Pay vobjPay, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            SqlCommand cmd = new SqlCommand("spInsertPay", rcnn, rtrn);
            cmd.CommandType = CommandType.StoredProcedure;
            new clsDALPayParameter().SetParameter(ref cmd, vobjPay, clsEnum.enmSQLOperation.Insert);
            rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            return true;
        }

        public bool UpdateRow(Lists.Table.Pay vobjPay)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("spUpdatePay", cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                new clsDALPayParameter().SetParameter(ref cmd, vobjPay, clsEnum.enmSQLOperation.Update);
                cnn.Open();
                return cmd.ExecuteNonQuery() > 0;
            }
        }

        public bool UpdateRow(Datasets.Standard.dstPay.tblPayRow vdrPay, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            SqlCommand cmd = new SqlCommand("spUpdatePay", rcnn, rtrn);
            cmd.CommandType = CommandType.StoredProcedure;
            new clsDALPayParameter().SetParameter(ref cmd, vdrPay, clsEnum.enmSQLOperation.Update);
            return cmd.ExecuteNonQuery() > 0;
        }

        public bool UpdateRow(Lists.Table.Pay vobjPay, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            SqlCommand cmd = new SqlCommand("spUpdatePay", rcnn, rtrn);
            cmd.CommandType = CommandType.StoredProcedure;
            new clsDALPayParameter().SetParameter(ref cmd, vobjPay, clsEnum.enmSQLOperation.Update);
            return cmd.ExecuteNonQuery() > 0;
        }
    }
}
