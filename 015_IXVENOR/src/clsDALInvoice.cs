using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Invoice table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALInvoice
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByInvoiceNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByInvoiceNumber(string vstrInvoiceNumber, ref IXVENOR.Datasets.Standard.dstInvoice.tblInvoiceDataTable rdtInvoice)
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
                strSQLStatement = "spxSelectByInvoiceNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strInvoiceNumber", SqlDbType.VarChar).Value = vstrInvoiceNumber;

                cmd.Connection = cnn;

                cnn.Open();
                rdtInvoice.Load(cmd.ExecuteReader());

                if (rdtInvoice.Rows.Count == 0)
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
        } //SelectByInvoiceNumber()

        //------------------------------------------------------------------------
        // <summary>
        // Insert an Invoice record through spInsertInvoice; its key comes back
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstInvoice.tblInvoiceRow vdrInvoice, ref int rintPKRowJustInserted)
        {
            SqlCommand cmd = NewCommand("spInsertInvoice");
            new clsDALInvoiceParameter().SetParameter(ref cmd, vdrInvoice, clsEnum.enmSQLOperation.Insert);
            using (cmd.Connection)
            {
                cmd.Connection.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            return true;
        } //InsertRow()

        //------------------------------------------------------------------------
        // <summary>
        // The company's pay periods (frequency and period) whose pays are not yet invoiced,
        // with their last pay date and number of pays
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectUninvoicedPayPeriodsByCompany(int vintFKCompany, ref DataTable rdtPayPeriods)
        {
            SqlCommand cmd = NewCommand("spxSelectUninvoicedPayPeriodsByCompany");
            cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
            return Fill(cmd, rdtPayPeriods);
        } //SelectUninvoicedPayPeriodsByCompany()

        //------------------------------------------------------------------------
        // <summary>
        // Gives the not yet invoiced pays of a company's pay period the invoice status
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdatePayInvoiceStatusByCompanyAndPeriod(int vintFKCompany, int vintFKLUPayFrequency, int vintPayWM, int venmInvoiceStatus)
        {
            SqlCommand cmd = NewCommand("spxUpdatePayInvoiceStatusByCompanyAndPeriod");
            cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
            cmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vintFKLUPayFrequency;
            cmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vintPayWM;
            cmd.Parameters.Add("@lngenmInvoiceStatus", SqlDbType.Int).Value = venmInvoiceStatus;
            using (cmd.Connection)
            {
                cmd.Connection.Open();
                cmd.ExecuteNonQuery();
            }
            return true;
        } //UpdatePayInvoiceStatusByCompanyAndPeriod()

        //------------------------------------------------------------------------
        // <summary>
        // Select all InvoiceDashboard records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectInvoiceDashboard(ref IXVENOR.Datasets.Extended.dstxInvoiceDashboard.vwInvoiceDashboardDataTable rdtInvoiceDashboard)
        {
            SqlCommand cmd = NewCommand("SELECT * FROM vwInvoiceDashboard");
            cmd.CommandType = CommandType.Text;
            return Fill(cmd, rdtInvoiceDashboard);
        } //SelectInvoiceDashboard()

        //------------------------------------------------------------------------
        // <summary>
        // Select all CompanyInvoiceStatus records: the companies that invoicing is enabled for
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompanyInvoiceStatus(ref IXVENOR.Datasets.Extended.dstxCompanyInvoiceStatus.vwCompanyInvoiceStatusDataTable rdtCompanyInvoiceStatus)
        {
            SqlCommand cmd = NewCommand("SELECT * FROM vwCompanyInvoiceStatus");
            cmd.CommandType = CommandType.Text;
            return Fill(cmd, rdtCompanyInvoiceStatus);
        } //SelectCompanyInvoiceStatus()

        private static SqlCommand NewCommand(string vstrSQLStatement)
        {
            string strConnection = "";
            new clsConnection().GetConnectionString(ref strConnection);
            return new SqlCommand(vstrSQLStatement, new SqlConnection(strConnection)) { CommandType = CommandType.StoredProcedure };
        }

        // Loads the rows; false when there are none.
        private static bool Fill(SqlCommand vcmd, DataTable rdtTable)
        {
            using (vcmd.Connection)
            {
                vcmd.Connection.Open();
                rdtTable.Load(vcmd.ExecuteReader());
            }
            return rdtTable.Rows.Count > 0;
        }
    }
}
