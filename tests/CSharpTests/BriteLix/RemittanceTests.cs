using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BriteLix;
using BriteLix.Forms;
using CSharpTests.SqlServer;
using GalneRen.Exceptions;
using GalneRen.Payroll;
using GalneRen.Reports.Enums;
using Microsoft.Reporting.WinForms;
using VALRAVAN;
using Xunit;

namespace CSharpTests.BriteLix
{
    /// <summary>
    /// The HMRC remittance as 010's Reports menu runs it: BriteLix asks for the tax months, reads the company's
    /// closed pays of those months from the payroll database and shows them, and on closing writes the months'
    /// payments due into the company's end of year totals.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class RemittanceTests : IDisposable
    {
        /// <summary>The report's forms still open when a test ends; Mono's finalizer cannot dispose a form.</summary>
        public void Dispose()
        {
            foreach (Form frmReport in Application.OpenForms.Cast<Form>().Where(frm => frm is frmSSRSViewer || frm is frmMonthlyPayPeriod).ToList())
                frmReport.Dispose();
        }

        /// <summary>
        /// A company of the payroll database with one employee whose pays of months 1 and 2 are closed and whose month 3 is
        /// still open, and 010's selection of its monthly HMRC remittance (report 2001) by user 1.
        /// </summary>
        private static clsSelectionIRRemittance CompanyWithClosedPays(string vstrCompanyName)
        {
            SqlServerHost.WritePayrollIni();
            int intPKCompany = Convert.ToInt32(SqlServerHost.Execute("INSERT INTO tblCompany (strCompanyName) VALUES ('" + vstrCompanyName + "'); SELECT CAST(SCOPE_IDENTITY() AS int)"));
            int intPKEmployee = Convert.ToInt32(SqlServerHost.Execute(
                $"INSERT INTO tblEmployee (lngFKCompany, strSurname, lngFKLUPayrollStatus) VALUES ({intPKCompany}, 'Payee', 1); SELECT CAST(SCOPE_IDENTITY() AS int)"));
            SqlServerHost.Execute(
                $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblTax, dblNIEE, dblNIER) VALUES ({intPKEmployee}, 1, 1, 1, '2018-04-27', 3, 200, 100, 120)",
                $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblTax, dblNIEE, dblNIER) VALUES ({intPKEmployee}, 1, 2, 2, '2018-05-25', 3, 210, 101, 121)",
                $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblTax, dblNIEE, dblNIER) VALUES ({intPKEmployee}, 1, 3, 3, '2018-06-29', 1, 999, 999, 999)");

            return new clsSelectionIRRemittance
            {
                intFKCompany = intPKCompany, strCompanyPKs = intPKCompany.ToString(), enmPayFrequency = global::GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly,
                intStartPayPeriod = 1, intEndPayPeriod = 1, intReportID = ReportID.HMRCRemittance, intFKUser = 1
            };
        }

        private static double CalculatedIRReturns(int vintPKCompany, int vintMonth)
        {
            return Convert.ToDouble(SqlServerHost.Execute($"SELECT dblCalculatedIRReturns FROM tblEOYTotal WHERE lngFKCompany = {vintPKCompany} AND lngMonthNumber = {vintMonth}"));
        }

        [Fact]
        public void TheReportShowsTheMonthsTaxAndNIAndClosingItStoresThePaymentsDue()
        {
            clsSelectionIRRemittance objSelection = CompanyWithClosedPays("Remit Ltd");
            int intPKCompany = objSelection.intFKCompany;
            Assert.Empty(CloseMessageBoxesDuring(() =>
            {
                Assert.True(new clsMain().RunReportHMRCRemittance(objSelection));
                frmMonthlyPayPeriod frmPeriods = Application.OpenForms.OfType<frmMonthlyPayPeriod>().Single();
                ((ComboBox)frmPeriods.Controls.Find("cboEndPeriod", true)[0]).SelectedItem = 2;
                ((Button)frmPeriods.Controls.Find("btnOK", true)[0]).PerformClick();
            }));

            frmSSRSViewer frmViewer = Application.OpenForms.OfType<frmSSRSViewer>().Single();
            // The viewer that LoadReport adds after the designer's hidden one.
            ReportViewer rptViewer = frmViewer.Controls.OfType<ReportViewer>().Last();
            DataTable dtReport = (DataTable)rptViewer.LocalReport.DataSources.Single().Value;
            Assert.Equal(new[] { 200.0, 210.0 }, dtReport.Rows.Cast<DataRow>().Select(dr => Convert.ToDouble(dr["dblTax"])));
            Assert.Equal(new[] { "Month 1", "Month 2" }, dtReport.Rows.Cast<DataRow>().Select(dr => (string)dr["strMonthlyCaption"]));
            Assert.Empty(CloseMessageBoxesDuring(frmViewer.Close));

            // The months' tax and NI, 410 + 201 + 241, are due with the end month; both months are marked as reported.
            Assert.Equal(new[] { 0.0, 852.0 }, new[] { 1, 2 }.Select(intMonth => CalculatedIRReturns(intPKCompany, intMonth)));
            Assert.Equal(2, Convert.ToInt32(SqlServerHost.Execute($"SELECT COUNT(*) FROM tblEOYTotal WHERE lngFKCompany = {intPKCompany} AND blnP32ReportRun = 1")));
            Assert.Equal(0, Convert.ToInt32(SqlServerHost.Execute("SELECT COUNT(*) FROM tblSelectionKey")));
        }

        [Fact]
        public void TheAutomatedRunExportsTheMonthAndStoresItsPaymentDueWithoutAQuestion()
        {
            clsSelectionIRRemittance objSelection = CompanyWithClosedPays("Remit Auto Ltd");
            objSelection.strExportPath = Path.Combine(Path.GetTempPath(), "hmrc-" + Guid.NewGuid().ToString("N"));
            objSelection.strExportFileName = "P32.pdf";
            List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();

            // As 010's automated reports and its silent P32 run it.
            Assert.Empty(CloseMessageBoxesDuring(() => Assert.True(new clsMain().RunSilentReport(ReportAction.Export, objSelection, new PrinterSettings(), ref lsMessages))));

            Assert.True(File.Exists(Path.Combine(objSelection.strExportPath, "P32.pdf")));
            Assert.Equal(420.0, CalculatedIRReturns(objSelection.intFKCompany, 1));
            Directory.Delete(objSelection.strExportPath, true);

            // A month with no closed pays has nothing to report: the unattended run fails instead of asking.
            objSelection.intStartPayPeriod = objSelection.intEndPayPeriod = 3;
            Assert.Throws<NoDataFoundException>(() => new clsMain().RunSilentReport(ReportAction.Export, objSelection, new PrinterSettings(), ref lsMessages));
        }

        /// <summary>Runs the action, closing each message box it shows; their texts come back.</summary>
        private static List<string> CloseMessageBoxesDuring(Action vactAction)
        {
            List<string> lsMessages = new List<string>();
            Timer tmrClose = new Timer { Interval = 200 };
            tmrClose.Tick += (sender, e) =>
            {
                foreach (Form frmMessage in Application.OpenForms.Cast<Form>().Where(frm => frm.Visible && frm.GetType().Name == "MessageBoxForm").ToList())
                {
                    lsMessages.Add(string.Join(" ", frmMessage.Controls.Cast<Control>().Select(ctl => ctl.Text)) + frmMessage.Text);
                    frmMessage.Close();
                }
            };
            tmrClose.Start();
            try { vactAction(); }
            finally { tmrClose.Dispose(); }
            return lsMessages;
        }
    }
}
