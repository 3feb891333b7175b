using System;
using System.Collections.Generic;
using System.IO;
using GalneRen.Generic;
using IXVENOR.Lists.StoredProcedure;
using VALRAVAN;
using Xunit;
using clsReportFunctions = VALRAVAN.Classes.Functions.clsReport;

namespace CSharpTests.VALRAVAN
{
    /// <summary>
    /// The pension submission CSV and report file names.
    /// </summary>
    public class ExportTests
    {
        private static PensionSubmissionExport NewPensionRow(string strCompanyName, double dblMPEE, double dblMPER)
        {
            return new PensionSubmissionExport
            {
                strCompanyName = strCompanyName, strStaffNo = "E1", strSurname = "Smith", strForenames = "Jane", lngTaxWM = 3,
                strPayFrequency = "Monthly", dblQualifyingEarnings = 1500, dblPensionablePay = 1500, dblMPEE = dblMPEE, dblMPER = dblMPER,
                strPensionSyncStatus = "", dtmPensionSyncDateSubmitted = new DateTime(1800, 1, 1),
                dtmUpdateContributionSubmissionsSent = new DateTime(1800, 1, 1), dtmNestApprovedForPayment = new DateTime(1800, 1, 1)
            };
        }

        [Fact]
        public void PensionSubmissionRowsBecomeTheExportFile()
        {
            clsExportCSV objExport = new clsExportCSV();
            List<PensionSubmissionExportToCSV> lsRows = new List<PensionSubmissionExportToCSV>();
            List<clsMessage> lsMessage = new List<clsMessage>();
            string strFolder = Path.Combine(Path.GetTempPath(), "PensionExport" + Guid.NewGuid().ToString("N"));

            PensionSubmissionExport objRow = NewPensionRow("Acme", 50, 30.5);
            objRow.blnUsePensionProviderAPI = true;
            objExport.AddToPensionSubmissionExportCSVList(objRow, ref lsRows, ref lsMessage);

            Assert.Equal(80.5, lsRows[0].dblTotalContribution);
            Assert.Equal("3", lsRows[0].strTaxWM);
            Assert.Equal("1500.00", lsRows[0].strQualifyingEarnings);
            Assert.Equal("Yes", lsRows[0].strUsePensionProviderAPI);
            Assert.Equal("Unsubmitted", lsRows[0].strStatus);

            try
            {
                Assert.True(new clsExportCSV.clsPensionSubmissionExport().BuildCSVFileFromList(global::GalneRen.ImportExport.Constants.ColumnHeaders.strEmployeePensionSubmissionExport,
                    lsRows, strFolder, "Pension.csv", "", ref lsMessage));

                string[] arrLines = File.ReadAllLines(Path.Combine(strFolder, "Pension.csv"));
                Assert.Equal(2, arrLines.Length);
                Assert.StartsWith("Company Name,Client Number,Staff No", arrLines[0]);
                Assert.Equal("Acme,,E1,Smith,Jane,3,Monthly,1500.00,1500,,,50,30.5,80.5,Yes,,,Unsubmitted", arrLines[1]);
            }
            finally
            {
                Directory.Delete(strFolder, true);
            }
        }

        [Fact]
        public void TheSubmissionStatusComesFromTheSyncOrTheNESTDates()
        {
            clsExportCSV objExport = new clsExportCSV();

            PensionSubmissionExport objSynced = NewPensionRow("Acme", 1, 1);
            objSynced.strPensionSyncStatus = "Completed";
            objSynced.dtmPensionSyncDateSubmitted = new DateTime(2018, 5, 1);
            PensionSubmissionExportToCSV objSyncedCSV = new PensionSubmissionExportToCSV();
            objExport.PopulateStatus(ref objSynced, ref objSyncedCSV);
            Assert.Equal("Submitted", objSyncedCSV.strStatus);

            PensionSubmissionExport objNotSent = NewPensionRow("Acme", 1, 1);
            objNotSent.strPensionSyncStatus = "Completed";
            PensionSubmissionExportToCSV objNotSentCSV = new PensionSubmissionExportToCSV();
            objExport.PopulateStatus(ref objNotSent, ref objNotSentCSV);
            Assert.Equal("Unsubmitted", objNotSentCSV.strStatus);

            PensionSubmissionExport objApproved = NewPensionRow("Acme", 1, 1);
            objApproved.dtmNestApprovedForPayment = new DateTime(2018, 5, 2);
            objApproved.lngenmNestApproveforPaymentStatus = 3;
            PensionSubmissionExportToCSV objApprovedCSV = new PensionSubmissionExportToCSV();
            objExport.PopulateStatus(ref objApproved, ref objApprovedCSV);
            Assert.Equal("Approved for payment", objApprovedCSV.strStatus);
        }

        [Fact]
        public void ExportFileNamesCarryTheReportFrequencyAndTimeStamp()
        {
            Assert.Equal("Gross to Net All Pay Frequencies 01-05-2018 10-00-00.csv",
                clsReportFunctions.GetCSVFileName("Gross to Net", -1, 1, 3, "01-05-2018 10-00-00"));

            string strName = clsExportCSV.ReturnPensionSubmissionExportFileName(-1, 1, 3, "5", "Acme");
            Assert.StartsWith("Pension Submission Export Acme All Pay Frequencies ", strName);
            Assert.EndsWith(".csv", strName);
            Assert.StartsWith("Pension Submission Export All Pay Frequencies ", clsExportCSV.ReturnPensionSubmissionExportFileName(-1, 1, 3, "5,6", "Acme"));
        }

        [Fact]
        public void AnEmailedCSVBecomesAWorkbookThatOpensOnlyWithThePassword()
        {
            string strCSV = Path.Combine(Path.GetTempPath(), "AutomatedReport" + Guid.NewGuid().ToString("N") + ".csv");
            string strXLSX = strCSV.Replace(".csv", ".xlsx");
            File.WriteAllText(strCSV, "Staff No,Name,Net Pay\r\nE1,\"Smith, Jane\",1234.5\r\n");

            clsExport.ConvertCSVToXLSX(strCSV, strXLSX, "Secret1");

            using (OfficeOpenXml.ExcelPackage objPackage = new OfficeOpenXml.ExcelPackage(new FileInfo(strXLSX), "Secret1"))
            {
                OfficeOpenXml.ExcelWorksheet objSheet = objPackage.Workbook.Worksheets[1];
                Assert.Equal("Smith, Jane", objSheet.Cells["B2"].Text);
                Assert.Equal(1234.5, Convert.ToDouble(objSheet.Cells["C2"].Value));
            }
            Assert.ThrowsAny<Exception>(() => new OfficeOpenXml.ExcelPackage(new FileInfo(strXLSX)).Workbook.Worksheets.Count);
        }
    }
}
