using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using BriteLix;
using GalneRen.Payroll;
using GalneRen.Reports.Enums;
using Microsoft.Reporting.WinForms;
using VALRAVAN;
using Xunit;

namespace CSharpTests.BriteLix
{
    public class HMRCRemittanceTests
    {
        [Fact]
        public void SilentExportTakesTheReportsPdfBranches()
        {
            // 010 asks for report 2001 with Export; the report code switches on HMRCRemittanceReport, and
            // the viewer exports on PDF.
            Assert.Equal("HMRC Remittance Report", new clsReports().SetCaption(ReportID.HMRCRemittance));
            Assert.Equal(ReportAction.ExportPdf, ReportAction.Export);
            Assert.Equal(ReportAction.PDF, ReportAction.ExportPdf);
        }

        [Fact]
        public void ExportWritesTheRenderedReportToThePath()
        {
            string strPath = Path.Combine(Path.GetTempPath(), "hmrc-" + Guid.NewGuid().ToString("N") + ".pdf");

            new clsReports().ExportReport(new LocalReport(), strPath);

            Assert.True(File.Exists(strPath));
            File.Delete(strPath);
        }

        [Fact]
        public void ReportDataMeetsTheShippedDefinition()
        {
            LocalReport objReport = new LocalReport();
            DataTable dtReport = new DataTable();
            clsMain.ReportData objReportData = new clsMain.ReportData { strReportFileName = "HMRCRemittance.rdlc", strQueryName = "spxSelectReportHMRCRemittance", dtReport = dtReport };

            new clsReportPrinting().LoadReportData(ref objReport, objReportData);

            Assert.Equal(Environment.CurrentDirectory + "/Datafiles\\rpt\\HMRCRemittance.rdlc", objReport.ReportPath);
            ReportDataSource objSource = Assert.Single(objReport.DataSources);
            Assert.Same(dtReport, objSource.Value);

            // The definition shipped with the program names that data set and the parameters SetSSRSParams sets.
            XDocument docReport = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Datafiles", "rpt", "HMRCRemittance.rdlc"));
            XNamespace ns = docReport.Root.Name.Namespace;
            Assert.Equal(objSource.Name, docReport.Descendants(ns + "DataSet").Single().Attribute("Name").Value);
            Assert.Equal(new[] { "blnClientCodeSet", "blnCompRefInCompCbo" }, docReport.Descendants(ns + "ReportParameter").Select(o => o.Attribute("Name").Value));
        }
    }
}
